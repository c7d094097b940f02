' Writes the guest-history form's fields into the in-memory guest-history table, saves that table
' to the database, then reloads it and clears the form. The pbSave click handler branches on
' m_FormState. In UPDATE_SOURCE_SELECTED it overwrites the row whose GuestHistoryID equals
' mGuestHistoryID, and in UPDATE_SOURCE_INSERT it builds a new row and adds it. In any other state
' it goes straight to the reload. Both save branches stop early when ValidateData leaves
' mValidated False, and Option Compare Text makes every string comparison in the file
' case-insensitive.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports BelroVan.Business.View.GuestProfile
Imports BelroVan.Controls._VMTextBox
Imports C1.Win.C1TrueDBGrid
Imports BelroVan.Business.Data
Imports BelroVan.Data
Imports BelroVan.Data.DAO

Partial Public Class frmSAMGuestP
    Inherits System.Windows.Forms.Form

#Region "UPDATE GUEST HISTORY"
    ''' <summary>
    ''' Each text box and combo maps to one column of the row being saved. A blank value becomes
    ''' DBNull, and a combo with no selection or a value of -1 also becomes DBNull. Card and licence
    ''' numbers are encrypted only when their decrypt flags allow it. After a successful save, or
    ''' when there is nothing to save, the table is reloaded and the form is reset to browse mode.
    ''' </summary>
    Private Sub pbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.Click
        Dim i As Integer
        ' Used only by the insert branch, which fills this detached row before adding it to
        ' mdtGuestHistory.
        Dim drHist As DataRow

        ' Any state other than the two handled here skips both branches and goes straight to the
        ' reload and reset at the end.
        If m_FormState = eFormMode.UPDATE_SOURCE_SELECTED Then

            ' Me.Validate runs the focused control's validation events first, so a pending edit is
            ' committed before ValidateData checks the fields.
            Me.Validate()
            Call ValidateData()
            ' ValidateData reports failure by leaving mValidated False. The flag is set back to
            ' True here so the next click starts from a passing state. Nothing is written to the
            ' table in that case.
            If mValidated = False Then
                mValidated = True
                Exit Sub
            End If

            ' This is a linear search for the row being edited. If no row matches mGuestHistoryID,
            ' Update is never called, and control still falls through to the reload and form
            ' reset.
            For i = 0 To mdtGuestHistory.Rows.Count - 1
                ' CInt on the key column throws if a row holds DBNull there.
                If CInt(mdtGuestHistory.Rows(i).Item("GuestHistoryID")) = mGuestHistoryID Then
                    ' found record, store field values
                    If txtIncentive.Text = "" Then
                        mdtGuestHistory.Rows(i).Item("GuestIncentiveCode") = DBNull.Value
                    Else
                        mdtGuestHistory.Rows(i).Item("GuestIncentiveCode") = txtIncentive.Text
                    End If
                    mdtGuestHistory.Rows(i).Item("FirstName") = txtGuestFName.Text
                    mdtGuestHistory.Rows(i).Item("LastName") = txtGuestLName.Text
                    If txtEffectiveDate.Text = "" Then
                        mdtGuestHistory.Rows(i).Item("GuestIncentiveEffDate") = DBNull.Value
                    Else
                        ' CDate throws on text it cannot parse, and this line is outside the Try.
                        ' This branch stores the DateTime directly, while the insert branch passes
                        ' it through Globals.VM_Date.ToSql.
                        mdtGuestHistory.Rows(i).Item("GuestIncentiveEffDate") = CDate(txtEffectiveDate.Text)
                    End If
                    If txtBday.Text = "" Then mdtGuestHistory.Rows(i).Item("Birthday") = DBNull.Value Else mdtGuestHistory.Rows(i).Item("Birthday") = CDate(txtBday.Text)
                    ' Only an exactly empty box counts as blank here, so a spaces-only address is
                    ' stored as spaces. State, phone and extension are tested on trimmed text
                    ' instead.
                    If txtAddr1.Text = "" Then mdtGuestHistory.Rows(i).Item("Addr1") = DBNull.Value Else mdtGuestHistory.Rows(i).Item("Addr1") = txtAddr1.Text
                    If txtAddr2.Text = "" Then mdtGuestHistory.Rows(i).Item("Addr2") = DBNull.Value Else mdtGuestHistory.Rows(i).Item("Addr2") = txtAddr2.Text
                    If txtCity.Text = "" Then mdtGuestHistory.Rows(i).Item("City") = DBNull.Value Else mdtGuestHistory.Rows(i).Item("City") = txtCity.Text
                    ' State is trimmed both for the blank test and for the stored value.
                    If Trim(txtState.Text) = "" Then mdtGuestHistory.Rows(i).Item("State") = DBNull.Value Else mdtGuestHistory.Rows(i).Item("State") = Trim(txtState.Text)
                    If txtZip.Text = "" Then mdtGuestHistory.Rows(i).Item("Zip") = DBNull.Value Else mdtGuestHistory.Rows(i).Item("Zip") = txtZip.Text
                    ' Or does not short-circuit, so both tests run. Under late binding a Nothing
                    ' value compares as 0, so the first test is False and the Is Nothing test
                    ' catches it.
                    If cboCountry.SelectedValue = -1 Or cboCountry.SelectedValue Is Nothing Then
                        mdtGuestHistory.Rows(i).Item("CountryID") = DBNull.Value
                    Else
                        mdtGuestHistory.Rows(i).Item("CountryID") = cboCountry.SelectedValue
                    End If

                    If txtCountryCode.Text = "" Then mdtGuestHistory.Rows(i).Item("CountryCode") = DBNull.Value Else mdtGuestHistory.Rows(i).Item("CountryCode") = txtCountryCode.Text
                    If txtAreaCode.Text = "" Then mdtGuestHistory.Rows(i).Item("AreaCode") = DBNull.Value Else mdtGuestHistory.Rows(i).Item("AreaCode") = txtAreaCode.Text
                    If txtFaxAreaCode.Text = "" Then mdtGuestHistory.Rows(i).Item("FaxAreaCode") = DBNull.Value Else mdtGuestHistory.Rows(i).Item("FaxAreaCode") = txtFaxAreaCode.Text
                    If Trim(txtPhone.Text) = "" Then
                        mdtGuestHistory.Rows(i).Item("Telephone") = DBNull.Value
                    Else
                        ' The value is cut to its first iTelephonePart2 + iTelephonePart3
                        ' characters. For example, with parts of 3 and 4, a 10-character
                        ' OnlyNumeric result keeps only its first 7 characters. The area code is
                        ' stored separately in AreaCode.
                        mdtGuestHistory.Rows(i).Item("Telephone") = Microsoft.VisualBasic.Left(Utility.OnlyNumeric(txtPhone.Text), Globals.VM_App.iTelephonePart2 + Globals.VM_App.iTelephonePart3)
                    End If
                    ' The blank test trims the text, but a non-blank extension is stored exactly
                    ' as typed, surrounding spaces included.
                    If Trim(txtPhoneExt.Text) = "" Then mdtGuestHistory.Rows(i).Item("TelExt") = DBNull.Value Else mdtGuestHistory.Rows(i).Item("TelExt") = txtPhoneExt.Text
                    If Trim(txtFax.Text) = "" Then
                        mdtGuestHistory.Rows(i).Item("Fax") = DBNull.Value
                    Else
                        mdtGuestHistory.Rows(i).Item("Fax") = Microsoft.VisualBasic.Left(Utility.OnlyNumeric(txtFax.Text), Globals.VM_App.iTelephonePart2 + Globals.VM_App.iTelephonePart3)
                    End If
                    If txtFaxExt.Text = "" Then mdtGuestHistory.Rows(i).Item("FaxExt") = DBNull.Value Else mdtGuestHistory.Rows(i).Item("FaxExt") = txtFaxExt.Text
                    If txtEmail.Text = "" Then mdtGuestHistory.Rows(i).Item("Email") = DBNull.Value Else mdtGuestHistory.Rows(i).Item("Email") = txtEmail.Text
                    If cboPayment.SelectedValue = -1 Or cboPayment.SelectedValue Is Nothing Then
                        mdtGuestHistory.Rows(i).Item("PaymentMethodID") = DBNull.Value
                    Else
                        mdtGuestHistory.Rows(i).Item("PaymentMethodID") = cboPayment.SelectedValue
                    End If

                    ' account number
                    If mblnGoodCCDecrypt Then mdtGuestHistory.Rows(i).Item("AccountNumber") = DBNull.Value
                    ' With a good card decrypt, the column has just been cleared, so an empty box
                    ' leaves it DBNull. Without a good decrypt the whole chain is skipped and
                    ' AccountNumber keeps the value the row was loaded with.
                    If txtAccountNumber.Text = "" Then
                    ElseIf mblnGoodCCDecrypt Then
                        ' The box text is stored as shown first. For payment method 16 it may then
                        ' be replaced by the encrypted value below.
                        mdtGuestHistory.Rows(i).Item("AccountNumber") = txtAccountNumber.Text

                        ' if encrypted account number has changed, save it
                        If CInt(cboPayment.SelectedValue) = 16 Then
                            ' Under Option Compare Text, this search for "X" also matches a
                            ' lowercase x. If txtAccNum is empty, the masked text stored just
                            ' above stays in the column.
                            If InStr(txtAccountNumber.Text, "X") > 0 Then
                                'account number has been masked so item has not been entered
                                If txtAccNum.Text <> "" Then mdtGuestHistory.Rows(i).Item("AccountNumber") = Globals.Crypto2011.EncryptData(txtAccNum.Text.Trim)
                            End If

                        End If
                    End If

                    ' This runs after PaymentMethodID was set, so it can overwrite it. CInt of a
                    ' Nothing selection gives 0, which falls to the Else branch. For example,
                    ' method 17 with mintCLID 0 stores CLID DBNull and PaymentMethodID 12, while
                    ' mintCLID 42 stores CLID 42 and leaves PaymentMethodID at 17.
                    If CInt(cboPayment.SelectedValue) = 17 Then

                        If mintCLID = 0 Then

                            mdtGuestHistory.Rows(i).Item("CLID") = DBNull.Value
                            mdtGuestHistory.Rows(i).Item("PaymentMethodID") = 12

                        Else
                            mdtGuestHistory.Rows(i).Item("CLID") = mintCLID
                        End If

                    Else
                        mdtGuestHistory.Rows(i).Item("CLID") = DBNull.Value
                    End If


                    ' The expiration date is stored as the typed text, with no CDate conversion,
                    ' unlike the birthday and effective date.
                    If txtExpiration.Text = "" Then mdtGuestHistory.Rows(i).Item("ExpirationDate") = DBNull.Value Else mdtGuestHistory.Rows(i).Item("ExpirationDate") = txtExpiration.Text
                    If cboTaxStatus.SelectedValue = -1 Or cboTaxStatus.SelectedValue Is Nothing Then
                        mdtGuestHistory.Rows(i).Item("TaxStatus") = DBNull.Value
                    Else
                        mdtGuestHistory.Rows(i).Item("TaxStatus") = cboTaxStatus.SelectedValue
                    End If
                    If cboMarketSegment.SelectedValue = -1 Or cboMarketSegment.SelectedValue Is Nothing Then
                        mdtGuestHistory.Rows(i).Item("MarketSegmentID") = DBNull.Value
                    Else
                        mdtGuestHistory.Rows(i).Item("MarketSegmentID") = cboMarketSegment.SelectedValue
                    End If
                    If cboSource.SelectedValue = -1 Or cboSource.SelectedValue Is Nothing Then
                        mdtGuestHistory.Rows(i).Item("SourceCodeID") = DBNull.Value
                    Else
                        mdtGuestHistory.Rows(i).Item("SourceCodeID") = cboSource.SelectedValue
                    End If
                    If cboReferral.SelectedValue = -1 Or cboReferral.SelectedValue Is Nothing Then
                        mdtGuestHistory.Rows(i).Item("ReferralMethodID") = DBNull.Value
                    Else
                        mdtGuestHistory.Rows(i).Item("ReferralMethodID") = cboReferral.SelectedValue
                    End If
                    If cboReason4Stay.SelectedValue = -1 Or cboReason4Stay.SelectedValue Is Nothing Then
                        mdtGuestHistory.Rows(i).Item("ReasonForStayID") = DBNull.Value
                    Else
                        mdtGuestHistory.Rows(i).Item("ReasonForStayID") = cboReason4Stay.SelectedValue
                    End If
                    If cboMailing1.SelectedValue = -1 Or cboMailing1.SelectedValue Is Nothing Then
                        mdtGuestHistory.Rows(i).Item("MailingListID1") = DBNull.Value
                    Else
                        mdtGuestHistory.Rows(i).Item("MailingListID1") = cboMailing1.SelectedValue
                    End If
                    If cboMailing2.SelectedValue = -1 Or cboMailing2.SelectedValue Is Nothing Then
                        mdtGuestHistory.Rows(i).Item("MailingListID2") = DBNull.Value
                    Else
                        mdtGuestHistory.Rows(i).Item("MailingListID2") = cboMailing2.SelectedValue
                    End If
                    If cboMailing3.SelectedValue = -1 Or cboMailing3.SelectedValue Is Nothing Then
                        mdtGuestHistory.Rows(i).Item("MailingListID3") = DBNull.Value
                    Else
                        mdtGuestHistory.Rows(i).Item("MailingListID3") = cboMailing3.SelectedValue
                    End If
                    If cboMailing4.SelectedValue = -1 Or cboMailing4.SelectedValue Is Nothing Then
                        mdtGuestHistory.Rows(i).Item("MailingListID4") = DBNull.Value
                    Else
                        mdtGuestHistory.Rows(i).Item("MailingListID4") = cboMailing4.SelectedValue
                    End If
                    If cboGuestType.SelectedValue = -1 Or cboGuestType.SelectedValue Is Nothing Then
                        mdtGuestHistory.Rows(i).Item("GuestTypeID") = DBNull.Value
                    Else
                        ' The stored ID comes from the selected item cast to ComboArray rather
                        ' than from SelectedValue. The cast throws if the selected item is any
                        ' other type.
                        mdtGuestHistory.Rows(i).Item("GuestTypeID") = CType(cboGuestType.SelectedItem, ComboArray).ID
                    End If
                    If txtComments.Text = "" Then mdtGuestHistory.Rows(i).Item("Comments") = DBNull.Value Else mdtGuestHistory.Rows(i).Item("Comments") = txtComments.Text


                    ' franchise number
                    If txtFranchiseNumber.Text = "" Then mdtGuestHistory.Rows(i).Item("FranchiseMemberCode") = DBNull.Value Else mdtGuestHistory.Rows(i).Item("FranchiseMemberCode") = txtFranchiseNumber.Text
                    ' The licence column is rewritten only after a good licence decrypt. Otherwise
                    ' it keeps its loaded value. The text is encrypted untrimmed, whereas the card
                    ' number from txtAccNum is trimmed before encryption.
                    If mblnGoodDLDecrypt Then
                        If txtDriversLicense.Text = "" Then
                            mdtGuestHistory.Rows(i).Item("DriverLicense") = DBNull.Value
                        Else
                            mdtGuestHistory.Rows(i).Item("DriverLicense") = Globals.Crypto2011.EncryptData(txtDriversLicense.Text)
                        End If

                    End If
                    If txtDriversLicenseState.Text = "" Then mdtGuestHistory.Rows(i).Item("DriverLicenseState") = DBNull.Value Else mdtGuestHistory.Rows(i).Item("DriverLicenseState") = txtDriversLicenseState.Text
                    If cboConfPref.SelectedValue = -1 Or cboConfPref.SelectedValue Is Nothing Then
                        mdtGuestHistory.Rows(i).Item("ConPrefID") = DBNull.Value
                    Else
                        mdtGuestHistory.Rows(i).Item("ConPrefID") = cboConfPref.SelectedValue
                    End If
                    ' Both flags always get True or False from their check boxes, never DBNull.
                    If chkDoNotMail.Checked = True Then
                        mdtGuestHistory.Rows(i).Item("DoNotMail") = True
                    Else
                        mdtGuestHistory.Rows(i).Item("DoNotMail") = False
                    End If

                    If chkOptIn.Checked = True Then
                        mdtGuestHistory.Rows(i).Item("EMailOptIn") = True
                    Else
                        mdtGuestHistory.Rows(i).Item("EMailOptIn") = False
                    End If

                    'Saving the updated values for Tax Number
                    If txtTaxNumber.Text = String.Empty Then
                        mdtGuestHistory.Rows(i).Item("TaxNumber") = DBNull.Value
                    Else
                        mdtGuestHistory.Rows(i).Item("TaxNumber") = txtTaxNumber.Text
                    End If

                    ' The phone types are written without a DBNull case. CInt turns a Nothing
                    ' selection into 0.
                    mdtGuestHistory.Rows(i).Item("PhoneTypeID1") = CInt(cboPhoneType1.SelectedValue)
                    mdtGuestHistory.Rows(i).Item("PhoneTypeID2") = CInt(cboPhoneType2.SelectedValue)
                    ' update data
                    Try
                        ' A failed update shows a message and leaves the table and form as they
                        ' are, so the edits can be saved again.
                        Globals.Tables.Update(mdtGuestHistory)
                    Catch exc As Exception
                        ' The message shows the ID of the row being edited.
                        MsgBox(m_sMsg_Could_not_update_record & mGuestHistoryID.ToString)
                        Exit Sub
                    End Try
                    ' Leaves the loop after the first matching row, so only one row is ever
                    ' changed per click.
                    Exit For
                End If
            Next i
        ElseIf m_FormState = eFormMode.UPDATE_SOURCE_INSERT Then

            ' This is the same validation gate as the update branch. A failure leaves mValidated
            ' True again and adds no row.
            Me.Validate()
            Call ValidateData()
            If mValidated = False Then
                mValidated = True
                Exit Sub
            End If

            ' NewRow gives a row with the table's columns and defaults but does not attach it.
            ' GuestHistoryID is never assigned here, so the row keeps whatever default the table's
            ' GuestHistoryID column supplies.
            drHist = mdtGuestHistory.NewRow
            ' add guest history data
            If txtIncentive.Text = "" Then
                drHist.Item("GuestIncentiveCode") = DBNull.Value
            Else
                drHist.Item("GuestIncentiveCode") = txtIncentive.Text
            End If
            drHist.Item("FirstName") = txtGuestFName.Text
            drHist.Item("LastName") = txtGuestLName.Text
            If txtEffectiveDate.Text = "" Then
                drHist.Item("GuestIncentiveEffDate") = DBNull.Value
            Else
                ' Unlike the update branch, the parsed date goes through Globals.VM_Date.ToSql
                ' before it is stored.
                drHist.Item("GuestIncentiveEffDate") = Globals.VM_Date.ToSql(CDate(txtEffectiveDate.Text))
            End If
            If txtBday.Text = "" Then drHist.Item("Birthday") = DBNull.Value Else drHist.Item("Birthday") = Globals.VM_Date.ToSql(CDate(txtBday.Text))
            If txtAddr1.Text = "" Then drHist.Item("Addr1") = DBNull.Value Else drHist.Item("Addr1") = txtAddr1.Text
            If txtAddr2.Text = "" Then drHist.Item("Addr2") = DBNull.Value Else drHist.Item("Addr2") = txtAddr2.Text
            If txtCity.Text = "" Then drHist.Item("City") = DBNull.Value Else drHist.Item("City") = txtCity.Text
            If Trim(txtState.Text) = "" Then drHist.Item("State") = DBNull.Value Else drHist.Item("State") = Trim(txtState.Text)
            If txtZip.Text = "" Then drHist.Item("Zip") = DBNull.Value Else drHist.Item("Zip") = txtZip.Text
            If cboCountry.SelectedValue = -1 Or cboCountry.SelectedValue Is Nothing Then
                drHist.Item("CountryID") = DBNull.Value
            Else
                drHist.Item("CountryID") = cboCountry.SelectedValue
            End If

            If txtCountryCode.Text = "" Then drHist.Item("CountryCode") = DBNull.Value Else drHist.Item("CountryCode") = txtCountryCode.Text
            If txtAreaCode.Text = "" Then drHist.Item("AreaCode") = DBNull.Value Else drHist.Item("AreaCode") = txtAreaCode.Text
            If txtFaxAreaCode.Text = "" Then drHist.Item("FaxAreaCode") = DBNull.Value Else drHist.Item("FaxAreaCode") = txtFaxAreaCode.Text
            ' This tests the trimmed text, as the update branch does, so whitespace-only input
            ' is stored as DBNull.
            If Trim(txtPhone.Text) = "" Then
                drHist.Item("Telephone") = DBNull.Value
            Else
                drHist.Item("Telephone") = Microsoft.VisualBasic.Left(Utility.OnlyNumeric(txtPhone.Text), Globals.VM_App.iTelephonePart2 + Globals.VM_App.iTelephonePart3)
            End If
            If Trim(txtPhoneExt.Text) = "" Then drHist.Item("TelExt") = DBNull.Value Else drHist.Item("TelExt") = txtPhoneExt.Text
            If Trim(txtFax.Text) = "" Then
                ' These lowercase names still resolve, because DataRow lookup by name falls back
                ' to a case-insensitive match when no other column name differs only by case.
                drHist.Item("fax") = DBNull.Value
            Else
                drHist.Item("fax") = Microsoft.VisualBasic.Left(Utility.OnlyNumeric(txtFax.Text), Globals.VM_App.iTelephonePart2 + Globals.VM_App.iTelephonePart3)
            End If
            If txtFaxExt.Text = "" Then drHist.Item("faxext") = DBNull.Value Else drHist.Item("faxext") = txtFaxExt.Text
            If txtEmail.Text = "" Then drHist.Item("email") = DBNull.Value Else drHist.Item("email") = txtEmail.Text
            If cboPayment.SelectedValue = -1 Or cboPayment.SelectedValue Is Nothing Then
                drHist.Item("PaymentMethodID") = DBNull.Value
            Else
                drHist.Item("PaymentMethodID") = cboPayment.SelectedValue
            End If
            ' account number
            drHist.Item("AccountNumber") = DBNull.Value
            ' AccountNumber was set to DBNull just above for every insert. A new row therefore
            ' stores DBNull whenever the card decrypt flag is off or the box is empty.
            If txtAccountNumber.Text = "" Then
            ElseIf mblnGoodCCDecrypt Then
                drHist.Item("AccountNumber") = txtAccountNumber.Text

                ' if encrypted account number has changed, save it
                If CInt(cboPayment.SelectedValue) = 16 Then
                    ' As in the update branch, this search also matches a lowercase x, and the
                    ' masked text stays if txtAccNum is empty.
                    If InStr(txtAccountNumber.Text, "X") > 0 Then
                        'account number has been masked so item has not been entered
                        If txtAccNum.Text <> "" Then drHist.Item("AccountNumber") = Globals.Crypto2011.EncryptData(txtAccNum.Text.Trim)
                    End If

                End If
            End If

            ' The same rule as in the update branch applies. Payment method 17 without a CLID is
            ' saved as method 12, and every other method clears CLID.
            If CInt(cboPayment.SelectedValue) = 17 Then

                If mintCLID = 0 Then

                    drHist.Item("CLID") = DBNull.Value
                    drHist.Item("PaymentMethodID") = 12

                Else
                    drHist.Item("CLID") = mintCLID
                End If

            Else
                drHist.Item("CLID") = DBNull.Value
            End If

            If txtExpiration.Text = "" Then drHist.Item("ExpirationDate") = DBNull.Value Else drHist.Item("ExpirationDate") = txtExpiration.Text
            If cboTaxStatus.SelectedValue = -1 Or cboTaxStatus.SelectedValue Is Nothing Then
                drHist.Item("TaxStatus") = DBNull.Value
            Else
                drHist.Item("TaxStatus") = cboTaxStatus.SelectedValue
            End If
            If cboMarketSegment.SelectedValue = -1 Or cboMarketSegment.SelectedValue Is Nothing Then
                drHist.Item("MarketSegmentID") = DBNull.Value
            Else
                drHist.Item("MarketSegmentID") = cboMarketSegment.SelectedValue
            End If
            If cboSource.SelectedValue = -1 Or cboSource.SelectedValue Is Nothing Then
                drHist.Item("SourceCodeID") = DBNull.Value
            Else
                drHist.Item("SourceCodeID") = cboSource.SelectedValue
            End If
            If cboReferral.SelectedValue = -1 Or cboReferral.SelectedValue Is Nothing Then
                drHist.Item("ReferralMethodID") = DBNull.Value
            Else
                drHist.Item("ReferralMethodID") = cboReferral.SelectedValue
            End If
            If cboReason4Stay.SelectedValue = -1 Or cboReason4Stay.SelectedValue Is Nothing Then
                drHist.Item("ReasonForStayID") = DBNull.Value
            Else
                drHist.Item("ReasonForStayID") = cboReason4Stay.SelectedValue
            End If
            If cboMailing1.SelectedValue = -1 Or cboMailing1.SelectedValue Is Nothing Then
                drHist.Item("MailingListID1") = DBNull.Value
            Else
                drHist.Item("MailingListID1") = cboMailing1.SelectedValue
            End If
            If cboMailing2.SelectedValue = -1 Or cboMailing2.SelectedValue Is Nothing Then
                drHist.Item("MailingListID2") = DBNull.Value
            Else
                drHist.Item("MailingListID2") = cboMailing2.SelectedValue
            End If
            If cboMailing3.SelectedValue = -1 Or cboMailing3.SelectedValue Is Nothing Then
                drHist.Item("MailingListID3") = DBNull.Value
            Else
                drHist.Item("MailingListID3") = cboMailing3.SelectedValue
            End If
            If cboMailing4.SelectedValue = -1 Or cboMailing4.SelectedValue Is Nothing Then
                drHist.Item("MailingListID4") = DBNull.Value
            Else
                drHist.Item("MailingListID4") = cboMailing4.SelectedValue
            End If

            ' As in the update branch, the ID comes from the ComboArray item rather than
            ' SelectedValue.
            If cboGuestType.SelectedValue = -1 Or cboGuestType.SelectedValue Is Nothing Then
                drHist.Item("GuestTypeID") = DBNull.Value
            Else
                drHist.Item("GuestTypeID") = CType(cboGuestType.SelectedItem, ComboArray).ID
            End If

            If txtComments.Text = "" Then drHist.Item("Comments") = DBNull.Value Else drHist.Item("Comments") = txtComments.Text

            ' franchise number
            If txtFranchiseNumber.Text = "" Then drHist.Item("FranchiseMemberCode") = DBNull.Value Else drHist.Item("FranchiseMemberCode") = txtFranchiseNumber.Text
            ' Without a good licence decrypt, the new row's DriverLicense keeps the default NewRow
            ' gave it.
            If mblnGoodDLDecrypt Then
                If txtDriversLicense.Text = "" Then
                    drHist.Item("DriverLicense") = DBNull.Value
                Else
                    drHist.Item("DriverLicense") = Globals.Crypto2011.EncryptData(txtDriversLicense.Text)
                End If

            End If
            If txtDriversLicenseState.Text = "" Then drHist.Item("DriverLicenseState") = DBNull.Value Else drHist.Item("DriverLicenseState") = txtDriversLicenseState.Text
            If cboConfPref.SelectedValue = -1 Or cboConfPref.SelectedValue Is Nothing Then
                drHist.Item("ConPrefID") = DBNull.Value
            Else
                drHist.Item("ConPrefID") = cboConfPref.SelectedValue
            End If

            If chkDoNotMail.Checked = True Then
                drHist.Item("DoNotMail") = True
            Else
                drHist.Item("DoNotMail") = False
            End If

            If chkOptIn.Checked = True Then
                drHist.Item("EMailOptIn") = True
            Else
                drHist.Item("EMailOptIn") = False
            End If
            'Saving the updated values for Tax Number
            If txtTaxNumber.Text = String.Empty Then
                drHist.Item("TaxNumber") = DBNull.Value
            Else
                drHist.Item("TaxNumber") = txtTaxNumber.Text
            End If

            ' The phone types are written unconditionally, so a missing selection is saved as 0
            ' rather than DBNull.
            drHist.Item("PhoneTypeID1") = CInt(cboPhoneType1.SelectedValue)
            drHist.Item("PhoneTypeID2") = CInt(cboPhoneType2.SelectedValue)

            ' The row must be in the table before Update, which sends the table's pending changes,
            ' so it goes out as an insert.
            mdtGuestHistory.Rows.Add(drHist)
            Try
                ' Globals.Tables.Update receives the whole table, so any other pending changes in
                ' mdtGuestHistory are sent along with the new row.
                Globals.Tables.Update(mdtGuestHistory)
            Catch exc As Exception
                ' The message shows mGuestHistoryID, the ID of the source row, not an ID for the
                ' row that failed to insert.
                MsgBox(m_sMsg_Could_not_update_record & mGuestHistoryID.ToString)
                ' Removing the unsaved row keeps the table free of an added row that was never
                ' stored. The next click then builds a fresh row from the form.
                mdtGuestHistory.Rows.Remove(drHist)
                Exit Sub
            End Try
        End If

        ' refresh the disconnected datatable
        mdtGuestHistory.Clear()
        ' The reload filters on mGuestHistoryID, which this method leaves unchanged, so after an
        ' insert it fetches the row for the earlier ID, not the inserted one. This runs in every
        ' state, but not after a failed save.
        mdtGuestHistory = Globals.Tables.GuestHistory("WHERE GuestHistoryID = " & mGuestHistoryID)
        ' The state is changed before ClearForm, so ClearForm receives the browse mode. Clearing
        ' m_bDirty marks the form as having no unsaved edits.
        m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
        m_bDirty = False
        ClearForm(m_FormState)

    End Sub

#End Region

End Class
