' Fills the guest profile form from the row of mdtGuestHistory whose GuestHistoryID matches
' mGuestHistoryID, and styles the incentive grid. PopulateForm first clears the stay totals and
' incentive year-to-date figures and reloads them from the vw_VM_SAMGuestFinancials view. It then
' copies each profile column into its text box, combo box or check box, putting blanks or fixed
' defaults in place of DBNull. Stored account and driver license values are decrypted through
' Crypto2011, and the results set the mblnGoodCCDecrypt and mblnGoodDLDecrypt flags. The form
' mode, dirty flag and source controls are reset only after every field is filled, and
' setupgrdIncentive applies colors, widths and captions to the first three grid columns.
Option Compare Text
Option Explicit On

Imports BelroVan.Controls
Imports BelroVan.Data
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Management
Imports BelroVan.Business.Utility
Imports BelroVan.Business.cSAMGuestFinancial

Partial Public Class frmSAMGuestP
    Inherits System.Windows.Forms.Form
#Region "Varaibles"

#End Region

#Region "Controls"
#End Region

#Region "Procedures"
    ''' <summary>
    ''' Scans mdtGuestHistory for the first row whose GuestHistoryID equals mGuestHistoryID, fills
    ''' the controls from it, then stops. If no row matches, no control is changed, but FormLoaded
    ''' still ends True.
    ''' </summary>
    Public Sub PopulateForm()
        Dim i As Integer

        ' FormLoaded stays False for the whole fill and is set back only at the end, so it marks
        ' the span in which control values are being assigned by code.
        FormLoaded = False
        For i = 0 To mdtGuestHistory.Rows.Count - 1
            If CInt(mdtGuestHistory.Rows(i)("GuestHistoryID")) = mGuestHistoryID Then
                ' The seven financial boxes are cleared before the lookup so that a previous
                ' guest's figures do not remain when the view returns no row, null or zero values,
                ' or the query fails.
                txtTotalRoomNights.Text = ""
                txtTotalRoomRev.Text = ""
                txtTotalADR.Text = ""
                txtIncentiveDate.Text = ""
                txtIncentiveRoomNights.Text = ""
                txtIncentiveRoomRev.Text = ""
                txtIncentiveADR.Text = ""

                Try
                    ' Loads the financial rows for this guest history ID; only row 0 is read
                    ' below, so any further rows are ignored.
                    mdtGuestFinancials = DataGlobals.Views.vw_VM_SAMGuestFinancials("Where GHID = " + mGuestHistoryID.ToString)

                    If mdtGuestFinancials.Rows.Count > 0 Then
                        ' Totals are shown only when both ONights and ORev are non-null and above
                        ' zero, which also keeps the average-rate division below from dividing by
                        ' zero.
                        If (Not IsDBNull(mdtGuestFinancials.Rows(0).Item("ONights")) AndAlso CInt(mdtGuestFinancials.Rows(0).Item("ONights")) > 0) AndAlso (Not IsDBNull(mdtGuestFinancials.Rows(0).Item("ORev")) AndAlso CDec(mdtGuestFinancials.Rows(0).Item("ORev")) > 0) Then
                            txtTotalRoomNights.Text = CStr(mdtGuestFinancials.Rows(0).Item("ONights"))
                            txtTotalRoomRev.Text = (CDec(mdtGuestFinancials.Rows(0).Item("ORev"))).ToString("C") & ""
                            ' The average rate is computed from the text just written, not from
                            ' the row, and relies on CDec reading the currency text back. With
                            ' ORev 1500 and ONights 10, the revenue box shows 1500 as currency,
                            ' CDec reads it back as 1500, and 1500 / 10 gives 150, shown as
                            ' currency.
                            txtTotalADR.Text = (CDec(txtTotalRoomRev.Text) / CDec(txtTotalRoomNights.Text)).ToString("C")
                        End If

                        ' Concatenating with an empty string turns a DBNull EffDate into an empty
                        ' string instead of raising an error.
                        txtIncentiveDate.Text = mdtGuestFinancials.Rows(0).Item("EffDate") & ""
                        ' Same rule as the totals: both year-to-date nights and revenue must be
                        ' non-null and positive, otherwise the three incentive figure boxes stay
                        ' blank.
                        If (Not IsDBNull(mdtGuestFinancials.Rows(0).Item("EffYTDNights")) AndAlso CInt(mdtGuestFinancials.Rows(0).Item("EffYTDNights")) > 0) AndAlso (Not IsDBNull(mdtGuestFinancials.Rows(0).Item("EffYTDRev")) AndAlso CDec(mdtGuestFinancials.Rows(0).Item("EffYTDRev")) > 0) Then
                            txtIncentiveRoomNights.Text = mdtGuestFinancials.Rows(0).Item("EffYTDNights") & ""
                            txtIncentiveRoomRev.Text = (CDec(mdtGuestFinancials.Rows(0).Item("EffYTDRev"))).ToString("C") & ""
                            ' Reads the revenue back from its formatted text in the same way as
                            ' the total average rate above.
                            txtIncentiveADR.Text = (CDec(txtIncentiveRoomRev.Text) / CDec(txtIncentiveRoomNights.Text)).ToString("C")
                        End If

                    End If
                Catch ex As Exception
                    ' Any exception in the lookup or conversions is reported with the guest
                    ' history ID. Figures set before the failure stay visible, and the profile
                    ' fields below are still filled because the Catch does not leave the loop.
                    MsgBox(m_sMsg_Could_not_load_financials_for & mGuestHistoryID.ToString)

                End Try
                ' A null or empty incentive code blanks the box but leaves mCurrentTextIncentive
                ' holding its earlier value; only a non-empty code updates it.
                If mdtGuestHistory.Rows(i)("GuestIncentiveCode") Is DBNull.Value Then
                    txtIncentive.Text = ""
                    txtIncentive.Text = ""
                ElseIf mdtGuestHistory.Rows(i)("GuestIncentiveCode") = "" Then
                    txtIncentive.Text = ""
                    txtIncentive.Text = ""
                Else
                    mCurrentTextIncentive = CStr(mdtGuestHistory.Rows(i)("GuestIncentiveCode"))
                    txtIncentive.Text = CStr(mdtGuestHistory.Rows(i)("GuestIncentiveCode"))
                End If

                ' The effective date box is made editable on every load, whatever its value.
                txtEffectiveDate.ReadOnly = False
                If mdtGuestHistory.Rows(i)("GuestIncentiveEffDate") Is DBNull.Value Then
                    txtEffectiveDate.Text = ""
                    txtEffectiveDate.Text = ""
                Else
                    txtEffectiveDate.Text = CStr(mdtGuestHistory.Rows(i)("GuestIncentiveEffDate"))

                End If
                txtGuestFName.Text = CStr(mdtGuestHistory.Rows(i)("FirstName"))
                txtGuestLName.Text = CStr(mdtGuestHistory.Rows(i)("LastName"))
                If mdtGuestHistory.Rows(i)("Birthday") Is DBNull.Value Then
                    txtBday.Text = ""
                Else
                    ' Birthday is formatted with the shared short date pattern rather than shown
                    ' as raw date text.
                    txtBday.Text = Format(mdtGuestHistory.Rows(i)("Birthday"), VM_Date.VM_DateInfo.dtShortFormat)
                End If
                If mdtGuestHistory.Rows(i)("Addr1") Is DBNull.Value Then
                    txtAddr1.Text = ""
                Else
                    txtAddr1.Text = CStr(mdtGuestHistory.Rows(i)("Addr1"))
                End If
                If mdtGuestHistory.Rows(i)("Addr2") Is DBNull.Value Then
                    txtAddr2.Text = ""
                Else
                    txtAddr2.Text = CStr(mdtGuestHistory.Rows(i)("Addr2"))
                End If
                If mdtGuestHistory.Rows(i)("City") Is DBNull.Value Then
                    txtCity.Text = ""
                Else
                    txtCity.Text = CStr(mdtGuestHistory.Rows(i)("City"))
                End If
                If mdtGuestHistory.Rows(i)("State") Is DBNull.Value Then
                    txtState.Text = ""
                Else

                    txtState.Text = CStr(mdtGuestHistory.Rows(i)("State"))
                End If
                If mdtGuestHistory.Rows(i)("Zip") Is DBNull.Value Then
                    txtZip.Text = ""
                Else
                    txtZip.Text = CStr(mdtGuestHistory.Rows(i)("Zip"))
                End If
                If mdtGuestHistory.Rows(i)("CountryID") Is DBNull.Value Then
                    ' A guest with no country falls back to the Country of the first row of the
                    ' property info, or -1 when that is also null. IIf evaluates both arguments,
                    ' so GetPropertyInfo is called twice here.
                    cboCountry.SelectedValue = IIf((GetPropertyInfo().Tables(0).Rows(0)("Country") Is System.Convert.DBNull), -1, GetPropertyInfo().Tables(0).Rows(0)("Country"))
                Else
                    cboCountry.SelectedValue = mdtGuestHistory.Rows(i)("CountryID")
                End If
                If mdtGuestHistory.Rows(i)("CountryCode") Is DBNull.Value Then
                    txtCountryCode.Text = ""
                Else
                    txtCountryCode.Text = CStr(mdtGuestHistory.Rows(i)("CountryCode"))
                End If
                If mdtGuestHistory.Rows(i)("AreaCode") Is DBNull.Value Then
                    txtAreaCode.Text = ""
                Else
                    txtAreaCode.Text = CStr(mdtGuestHistory.Rows(i)("AreaCode"))
                End If
                If mdtGuestHistory.Rows(i)("FaxAreaCode") Is DBNull.Value Then
                    txtFaxAreaCode.Text = ""
                Else
                    txtFaxAreaCode.Text = CStr(mdtGuestHistory.Rows(i)("FaxAreaCode"))
                End If
                If mdtGuestHistory.Rows(i)("Telephone") Is DBNull.Value Then
                    txtPhone.Text = ""
                Else
                    ' Stored digits are split after the first VM_App.iTelephonePart2 characters,
                    ' with a hyphen between the parts. For example, if that value were 3, 5551234
                    ' would show as 555-1234. A string no longer than that value would show with a
                    ' trailing hyphen, since Mid then returns an empty string.
                    txtPhone.Text = Strings.Left(CStr(mdtGuestHistory.Rows(i)("Telephone")), VM_App.iTelephonePart2) & "-" & Mid(CStr(mdtGuestHistory.Rows(i)("Telephone")), VM_App.iTelephonePart2 + 1)
                End If
                If mdtGuestHistory.Rows(i)("TelExt") Is DBNull.Value Then
                    txtPhoneExt.Text = ""
                Else
                    txtPhoneExt.Text = CStr(mdtGuestHistory.Rows(i)("TelExt"))
                End If
                If mdtGuestHistory.Rows(i)("Fax") Is DBNull.Value Then
                    txtFax.Text = ""
                Else
                    ' Fax numbers get the same split and hyphen as the telephone.
                    txtFax.Text = Strings.Left(CStr(mdtGuestHistory.Rows(i)("Fax")), VM_App.iTelephonePart2) & "-" & Mid(CStr(mdtGuestHistory.Rows(i)("Fax")), VM_App.iTelephonePart2 + 1)
                End If
                If mdtGuestHistory.Rows(i)("FaxExt") Is DBNull.Value Then
                    txtFaxExt.Text = ""
                Else
                    txtFaxExt.Text = CStr(mdtGuestHistory.Rows(i)("FaxExt"))
                End If
                If mdtGuestHistory.Rows(i)("Email") Is DBNull.Value Then
                    txtEmail.Text = ""
                Else
                    txtEmail.Text = CStr(mdtGuestHistory.Rows(i)("Email"))
                End If

                If mdtGuestHistory.Rows(i)("PaymentMethodID") Is DBNull.Value Then
                    ' Null lookup IDs set the combo's SelectedValue to -1, here and in the combos
                    ' below.
                    cboPayment.SelectedValue = -1
                Else
                    cboPayment.SelectedValue = mdtGuestHistory.Rows(i)("PaymentMethodID")
                End If
                ' cboPayment must already hold this row's payment method, because the branch below
                ' reads it back to decide whether the account number is decrypted.
                If mdtGuestHistory.Rows(i)("AccountNumber") Is DBNull.Value OrElse CStr(mdtGuestHistory.Rows(i)("AccountNumber")) = "" Then
                    ' An empty account sets mblnGoodCCDecrypt True, just as a long enough
                    ' decrypted value does.
                    mblnGoodCCDecrypt = True
                    txtAccountNumber.Text = ""
                    txtAccNum.Text = ""
                ElseIf CInt(cboPayment.SelectedValue) = 16 Then
                    ' When the selected payment value is 16, the stored value is decrypted.
                    ' txtAccountNumber gets the GetCCMask result with these arguments, while
                    ' txtAccNum keeps the full decrypted text and btnView is shown.
                    txtAccountNumber.Text = GetCCMask(Crypto2011.DecryptData(CStr(mdtGuestHistory.Rows(i)("AccountNumber"))), 4, "X", True, 4)
                    txtAccNum.Text = Crypto2011.DecryptData(CStr(mdtGuestHistory.Rows(i)("AccountNumber")))
                    ' mblnGoodCCDecrypt is set only when the decrypted text is at least 12
                    ' characters; a shorter result leaves the flag at whatever value it already
                    ' had.
                    If txtAccNum.Text.Length >= 12 Then
                        mblnGoodCCDecrypt = True
                    End If
                    btnView.Visible = True
                Else
                    ' For any other payment method, the stored value is shown as it is, with no
                    ' decryption, and txtAccNum is cleared.
                    txtAccountNumber.Text = CStr(mdtGuestHistory.Rows(i)("AccountNumber"))
                    txtAccNum.Text = ""
                End If
                If mdtGuestHistory.Rows(i)("ExpirationDate") Is DBNull.Value Then
                    txtExpiration.Text = ""
                Else
                    txtExpiration.Text = CStr(mdtGuestHistory.Rows(i)("ExpirationDate"))
                End If
                ' Any nonzero TaxStatus selects combo value 1, while miTaxStatus keeps the raw
                ' number. A stored 2 therefore shows as 1 in the combo but stays 2 in miTaxStatus.
                If mdtGuestHistory.Rows(i)("TaxStatus") = 0 Then
                    cboTaxStatus.SelectedValue = 0
                Else
                    cboTaxStatus.SelectedValue = 1
                End If
                miTaxStatus = CInt(mdtGuestHistory.Rows(i)("TaxStatus"))

                If mdtGuestHistory.Rows(i)("MarketSegmentID") Is DBNull.Value Then
                    cboMarketSegment.SelectedValue = -1
                Else
                    cboMarketSegment.SelectedValue = mdtGuestHistory.Rows(i)("MarketSegmentID")
                End If
                If mdtGuestHistory.Rows(i)("SourceCodeID") Is DBNull.Value Then
                    cboSource.SelectedValue = -1
                Else
                    cboSource.SelectedValue = mdtGuestHistory.Rows(i)("SourceCodeID")
                End If
                If mdtGuestHistory.Rows(i)("ReferralMethodID") Is DBNull.Value Then
                    cboReferral.SelectedValue = -1
                Else
                    cboReferral.SelectedValue = mdtGuestHistory.Rows(i)("ReferralMethodID")
                End If
                If mdtGuestHistory.Rows(i)("ReasonForStayID") Is DBNull.Value Then
                    cboReason4Stay.SelectedValue = -1
                Else
                    cboReason4Stay.SelectedValue = mdtGuestHistory.Rows(i)("ReasonForStayID")
                End If
                If mdtGuestHistory.Rows(i)("MailingListID1") Is DBNull.Value Then
                    cboMailing1.SelectedValue = -1
                Else
                    cboMailing1.SelectedValue = mdtGuestHistory.Rows(i)("MailingListID1")
                End If
                If mdtGuestHistory.Rows(i)("MailingListID2") Is DBNull.Value Then
                    cboMailing2.SelectedValue = -1
                Else
                    cboMailing2.SelectedValue = mdtGuestHistory.Rows(i)("MailingListID2")
                End If
                If mdtGuestHistory.Rows(i)("MailingListID3") Is DBNull.Value Then
                    cboMailing3.SelectedValue = -1
                Else
                    cboMailing3.SelectedValue = mdtGuestHistory.Rows(i)("MailingListID3")
                End If
                If mdtGuestHistory.Rows(i)("MailingListID4") Is DBNull.Value Then
                    cboMailing4.SelectedValue = -1
                Else
                    cboMailing4.SelectedValue = mdtGuestHistory.Rows(i)("MailingListID4")
                End If
                If mdtGuestHistory.Rows(i)("GuestTypeID") Is DBNull.Value Then
                    cboGuestType.SelectedValue = -1
                Else
                    cboGuestType.SelectedValue = mdtGuestHistory.Rows(i)("GuestTypeID")
                End If


                If mdtGuestHistory.Rows(i)("Comments") Is DBNull.Value Then
                    txtComments.Text = ""
                Else
                    txtComments.Text = CStr(mdtGuestHistory.Rows(i)("Comments"))
                End If

                If mdtGuestHistory.Rows(i)("FranchiseMemberCode") Is DBNull.Value Then
                    txtFranchiseNumber.Text = ""
                Else
                    txtFranchiseNumber.Text = CStr(mdtGuestHistory.Rows(i)("FranchiseMemberCode"))
                End If

                If mdtGuestHistory.Rows(i)("DriverLicense") Is DBNull.Value OrElse CStr(mdtGuestHistory.Rows(i)("DriverLicense")) = "" Then
                    txtDriversLicense.Text = ""
                    mblnGoodDLDecrypt = True
                Else
                    ' The license is decrypted and shown in full. mblnGoodDLDecrypt is set only
                    ' when the result is longer than 4 characters; otherwise it keeps its previous
                    ' value. An empty or null license sets it True.
                    txtDriversLicense.Text = Crypto2011.DecryptData(CStr(mdtGuestHistory.Rows(i)("DriverLicense")))
                    If txtDriversLicense.Text.Length > 4 Then
                        mblnGoodDLDecrypt = True
                    End If
                End If

                If mdtGuestHistory.Rows(i)("DriverLicenseState") Is DBNull.Value Then
                    txtDriversLicenseState.Text = ""
                Else
                    txtDriversLicenseState.Text = CStr(mdtGuestHistory.Rows(i)("DriverLicenseState"))
                End If

                If mdtGuestHistory.Rows(i)("ConPrefID") Is DBNull.Value Then
                    cboConfPref.SelectedValue = -1
                Else
                    cboConfPref.SelectedValue = mdtGuestHistory.Rows(i)("ConPrefID")
                End If

                If mdtGuestHistory.Rows(i)("DoNotMail") Is DBNull.Value Then
                    ' A null DoNotMail leaves its box unchecked, while a null EMailOptIn below
                    ' checks its box, so the two defaults differ.
                    chkDoNotMail.Checked = False
                Else
                    chkDoNotMail.Checked = CBool(mdtGuestHistory.Rows(i)("DoNotMail"))
                End If

                If mdtGuestHistory.Rows(i)("EMailOptIn") Is DBNull.Value Then
                    chkOptIn.Checked = True
                Else
                    chkOptIn.Checked = CBool(mdtGuestHistory.Rows(i)("EMailOptIn"))
                End If

                'GUEST OR GROUP
                If mdtGuestHistory.Rows(i)("GroupHistory") IsNot DBNull.Value Then
                    ' GroupHistory true shows the group label, false the guest label, and null the
                    ' unknown label.
                    If CBool(mdtGuestHistory.Rows(i)("GroupHistory")) Then
                        lblProfileType.Text = m_sMsg_0x55294787_GROUP_PROFILE
                    Else
                        lblProfileType.Text = m_sMsg_0x55293de3_GUEST_PROFILE
                    End If
                Else
                    lblProfileType.Text = m_sMsg_0x04c487b9_Unknown_Profile
                End If

                If Not mdtGuestHistory.Rows(i)("PhoneTypeID1") Is System.Convert.DBNull Then
                    cboPhoneType1.SelectedValue = CInt(mdtGuestHistory.Rows(i)("PhoneTypeID1"))
                Else
                    ' Phone types default to 0 when null, not the -1 used by the other combos.
                    cboPhoneType1.SelectedValue = 0
                End If

                If Not mdtGuestHistory.Rows(i)("PhoneTypeID2") Is System.Convert.DBNull Then
                    cboPhoneType2.SelectedValue = CInt(mdtGuestHistory.Rows(i)("PhoneTypeID2"))
                Else
                    cboPhoneType2.SelectedValue = 0
                End If

                If mdtGuestHistory.Rows(i)("TaxNumber") IsNot DBNull.Value Then
                    txtTaxNumber.Text = CStr(mdtGuestHistory.Rows(i)("TaxNumber"))
                Else
                    txtTaxNumber.Text = String.Empty
                End If

                ' Mode and dirty flag are reset only after every control is filled, so the values
                ' just loaded count as unchanged; SetupSourceControls is then passed that mode.
                m_FormState = eFormMode.UPDATE_SOURCE_SELECTED
                m_bDirty = False
                SetupSourceControls(m_FormState)


                ' Only the first matching row is used.
                Exit For
            End If
        Next

        FormLoaded = True
    End Sub

    ''' <summary>
    ''' Styles grdIncentive with the global grid colors. It gives the first three display columns of
    ''' split 0 the frozen-column color and fixed widths of 80, 240 and 70, and captions them as
    ''' date, comments and clerk. Columns 0 to 2 are indexed directly, so the grid must already have
    ''' at least three columns.
    ''' </summary>
    Private Sub setupgrdIncentive()
        With grdIncentive
            .HeadingStyle.BackColor = GridHeaderBkgrColor
            .HeadingStyle.ForeColor = GridHeaderTextColor
            .RecordSelectorStyle.BackColor = GridIndicatorColColor
            .BackColor = GridBkgrColor

            .Splits(0).DisplayColumns(1).Style.BackColor = GridFrozenColColor
            .Splits(0).DisplayColumns(2).Style.BackColor = GridFrozenColColor
            .Splits(0).DisplayColumns(0).Style.BackColor = GridFrozenColColor
            .Splits(0).DisplayColumns(0).Width = 80
            .Splits(0).DisplayColumns(1).Width = 240
            .Splits(0).DisplayColumns(2).Width = 70

            .Columns(0).Caption = m_sMsg_DATE
            .Columns(1).Caption = m_sMsg_COMMENTS
            .Columns(2).Caption = m_sMsg_CLERK

        End With
    End Sub
#End Region

#Region "Event Subs"
    ''' <summary>
    ''' Handles BeforeUpdate without touching the event arguments, so grid updates are never
    ''' cancelled here.
    ''' </summary>
    Private Sub grdIncentive_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdIncentive.BeforeUpdate
    End Sub
#End Region

End Class
