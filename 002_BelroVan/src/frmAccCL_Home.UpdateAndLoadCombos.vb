' Option Compare Text makes string comparisons in this file ignore case, so "yes" typed into a
' combo still matches the Yes message text. UpdateNow reads the current city ledger record for
' gCLID, copies the form's controls into its single row, and stops at the first required choice
' that is missing. If every check passes it saves the row, accepts the changes, and hands the
' table to CheckIfModified. CheckIfModified compares row versions column by column and calls
' AddNewToModDetail, which writes one CLModDetail record per difference. LoadComboBoxes fills the
' lookup combos that UpdateNow later reads through Text and SelectedValue.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services

Partial Public Class frmAccCL_Home
    Inherits System.Windows.Forms.Form

#Region " Methods "
    ''' <summary>
    ''' Returns True only after the row is saved and the change log has run. Each early Exit
    ''' Function returns the Boolean default, False, and skips Return bProceed. Any exception is
    ''' shown in a message box, and False is returned.
    ''' </summary>
    Private Function UpdateNow() As Boolean
        Dim drCL As DataRow
        Dim bProceed As Boolean = False

        Try
            ' The record is fetched again on every call, so the values written below go onto the
            ' row as the data layer returns it.
            mdsCityLedger = CityLedger.dsCLHomeCountry(gCLID)
            '************************************
            With mdsCityLedger.Tables("CityLedger")
                ' Only the first row of the CityLedger table is edited. The code assumes the fetch
                ' for gCLID returns at least one row.
                drCL = .Rows(0)

                ' The company name is written only when the free-text box is showing in place of
                ' the company combo. Otherwise the stored Company value is left unchanged.
                If cboAcc_ComName.Visible = False AndAlso txtAcc_ComName.Visible = True Then
                    '23/7/03
                    drCL("Company") = txtAcc_ComName.Text
                End If
                drCL("Addr1") = txtAdd1_ComAdd.Text
                drCL("Addr2") = txtAdd2_ComAdd.Text
                drCL("City") = txtCity_ComAdd.Text
                ' State is the only company-address field that is trimmed before it is stored.
                drCL("State") = Trim(txtState.Text)
                ' The blank entry that LoadComboBoxes inserts at index 0 has empty text, so
                ' choosing it stores DBNull instead of the placeholder ID 0.
                If cboCountry_CoAdd.Text = "" Then
                    drCL("CountryID") = System.DBNull.Value
                Else
                    drCL("CountryID") = cboCountry_CoAdd.SelectedValue
                End If
                drCL("Zip") = txtZip_ComAdd.Text

                ' The billing-address and contact-name fields store an empty string, not DBNull,
                ' when their box is blank. Columns such as CountryCode and AreaCode further down
                ' store DBNull instead.
                If txtAdd1_BilAdd.Text = "" Then
                    drCL("BillAddr1") = ""
                Else
                    drCL("BillAddr1") = txtAdd1_BilAdd.Text
                End If

                If txtAdd2_BilAdd.Text = "" Then
                    drCL("BillAddr2") = ""
                Else
                    drCL("BillAddr2") = txtAdd2_BilAdd.Text
                End If

                If txtCity_BilAdd.Text = "" Then
                    drCL("BillCity") = ""
                Else
                    drCL("BillCity") = txtCity_BilAdd.Text
                End If

                If txtState1.Text = "" Then
                    drCL("BillState") = ""
                Else
                    drCL("BillState") = txtState1.Text
                End If

                If cboCountry_BilAdd.Text = "" Then
                    drCL("BillCountryID") = System.DBNull.Value
                Else
                    drCL("BillCountryID") = cboCountry_BilAdd.SelectedValue
                End If

                If txtZip_BilAdd.Text = "" Then
                    drCL("BillZip") = ""
                Else
                    drCL("BillZip") = txtZip_BilAdd.Text
                End If

                If txtFName_ConInf.Text = "" Then
                    drCL("ContactFName") = ""
                Else
                    drCL("ContactFName") = txtFName_ConInf.Text
                End If

                If txtLName_ConInf.Text = "" Then
                    drCL("ContactLName") = ""
                Else
                    drCL("ContactLName") = txtLName_ConInf.Text
                End If

                ' The checks run in the middle of the copy, so fields set above this point are
                ' already on the row when a check fails. They are not saved, because UpdateDataset
                ' is never reached.
                If cboAcc_Terms.Text = "" Then
                    MsgBox(Me.m_sMsg_0x408f0515_Select_the_TERM_TYPE_Option)  '  "Select the TERM TYPE option." 
                    Exit Function
                Else
                    drCL("TermTypeID") = cboAcc_Terms.SelectedValue
                End If

                ' A blank box stores 0. Any other text is assigned as a string and is converted by
                ' the DataRow to the column's type, so non-numeric text raises an exception that
                ' the Catch reports.
                If txtDiscount_CreInf.Text = "" Then
                    drCL("NetDiscount") = 0
                Else
                    drCL("NetDiscount") = txtDiscount_CreInf.Text
                End If

                If txtDays_CreInf.Text = "" Then
                    drCL("DiscWithinDays") = 0
                Else
                    drCL("DiscWithinDays") = txtDays_CreInf.Text
                End If

                If txtCreLim_CreInf.Text = "" Then
                    drCL("CreditLimit") = 0
                Else
                    ' Unlike the discount and days fields, the credit limit is converted with CDec
                    ' here. For example, "1500.50" is stored as 1500.5.
                    drCL("CreditLimit") = CDec(txtCreLim_CreInf.Text)
                End If

                ' An empty member-code choice stores 0, not DBNull, which matches the ID of the
                ' blank placeholder entry.
                If cboAcc_MemCode.Text = "" Then
                    drCL("MemberCodeID") = 0
                Else
                    drCL("MemberCodeID") = cboAcc_MemCode.SelectedValue
                End If

                If txtCountry_ConInf.Text = "" Then
                    drCL("CountryCode") = System.DBNull.Value
                Else
                    drCL("CountryCode") = txtCountry_ConInf.Text
                End If

                If txtArea_ConInf.Text = "" Then
                    drCL("AreaCode") = System.DBNull.Value
                Else
                    drCL("AreaCode") = txtArea_ConInf.Text
                End If

                ' A telephone number is required; a missing one ends the save with False.
                If txtTel_ConInf.Text = "" Then
                    MsgBox(Me.m_sMsg_0x4161159c_Please_Enter_the_Telephone_num)  'Please Enter the Telephone number in the Contact Information.
                    Exit Function
                Else
                    ' The OnlyNumeric result is cut to iTelephonePart2 + iTelephonePart3
                    ' characters. For example, if that sum is 7, a 10-character result keeps only
                    ' its first 7 characters.
                    drCL("Telephone") = Strings.Left(Utility.OnlyNumeric(txtTel_ConInf.Text), (VM_App.iTelephonePart2 + VM_App.iTelephonePart3))
                End If

                ' CInt converts the selected ID for storage; the phone-type combos are bound in
                ' LoadComboBoxes without a blank entry.
                drCL("PhoneTypeID1") = CInt(cboPhoneType1.SelectedValue)
                drCL("PhoneTypeID2") = CInt(cboPhoneType2.SelectedValue)

                If txtPhoExt_ConInf.Text = "" Then
                    drCL("TelExt") = System.DBNull.Value
                Else
                    drCL("TelExt") = txtPhoExt_ConInf.Text
                End If

                If txtFaxArea_ConInf.Text = "" Then
                    drCL("FaxAreaCode") = System.DBNull.Value
                Else
                    drCL("FaxAreaCode") = txtFaxArea_ConInf.Text
                End If

                ' A fax entry of zero or one character is treated as empty and stored as DBNull.
                ' Longer entries are cut to the same length as the telephone number.
                If Len(txtFax_ConInf.Text) <= 1 Then
                    drCL("Fax") = System.DBNull.Value
                Else
                    drCL("Fax") = Strings.Left(Utility.OnlyNumeric(txtFax_ConInf.Text), (VM_App.iTelephonePart2 + VM_App.iTelephonePart3))
                End If

                If txtFaxExt_ConInf.Text = "" Then
                    drCL("FaxExt") = System.DBNull.Value
                Else
                    drCL("FaxExt") = txtFaxExt_ConInf.Text
                End If

                If txtEmail_ConInf.Text = "" Then
                    drCL("Email") = ""
                Else
                    drCL("Email") = txtEmail_ConInf.Text
                End If

                ' One of the two radio buttons must be checked. RadioButton1 stores BillAll = 1,
                ' and RadioButton2 stores 0.
                If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                    MsgBox(Me.m_sMsg_0x4431f081_Select_Allow_to_Bill_Option)  '"Select 'Allow to bill **' Option."
                    Exit Function
                Else
                    If RadioButton1.Checked = True Then
                        drCL("BillAll") = 1
                    Else
                        drCL("BillAll") = 0
                    End If
                End If

                If cboAcc_RatOve.Text = "" Then
                    MsgBox(Me.m_sMsg_0x45e8092e_Select_the_RATE_OVERRIDE_Option)    '  "Select the RATE OVERRIDE option."
                    Exit Function
                Else
                    If cboAcc_RatOve.Text = Me.m_sMsg_0x00005f23_Yes Then  ' "Yes" 
                        drCL("AllowOverRide") = 1
                        ' OrElse stops at the first true test, so CDec only runs on text that
                        ' IsNumeric has accepted. For example, "abc" fails at IsNumeric and never
                        ' reaches CDec, and "0" fails the zero test. The box gets focus before the
                        ' message so the user can correct it.
                        If txtOveRatWkDay.Text = "" OrElse IsNumeric(txtOveRatWkDay.Text) = False OrElse CDec(txtOveRatWkDay.Text) = 0 Then
                            txtOveRatWkDay.Focus()
                            MsgBox(Me.m_sMsg_0x2bf726a8_Must_enter_valid_Override_Rate)
                            Exit Function
                        End If
                        If txtOveRatWkEnd.Text = "" OrElse IsNumeric(txtOveRatWkEnd.Text) = False OrElse CDec(txtOveRatWkEnd.Text) = 0 Then
                            txtOveRatWkEnd.Focus()
                            MsgBox(Me.m_sMsg_0x2bf726a8_Must_enter_valid_Override_Rate)
                            Exit Function
                        End If
                        drCL("OverrideRateWkday") = CDec(txtOveRatWkDay.Text)
                        drCL("OverrideRateWkEnd") = CDec(txtOveRatWkEnd.Text)

                    Else
                        ' When override is not Yes, both rate boxes are reset to "0" on screen,
                        ' and 0 is stored for both rates, so old override rates do not remain.
                        drCL("AllowOverRide") = 0
                        txtOveRatWkDay.Text = 0
                        drCL("OverrideRateWkday") = CDec(txtOveRatWkDay.Text)
                        txtOveRatWkEnd.Text = 0
                        drCL("OverrideRateWkEnd") = CDec(txtOveRatWkEnd.Text)
                    End If
                End If


                ' Rate private is stored as a Boolean, while the override and e-mail flags above
                ' and below are stored as 1 or 0.
                If cboAcc_RatPri.Text = "" Then
                    MsgBox(Me.m_sMsg_0x766518d8_Select_the_RATE_PRIVATE_Option)   ' "Select the RATE PRIVATE option."
                    Exit Function
                Else
                    If cboAcc_RatPri.Text = Me.m_sMsg_0x00005f23_Yes Then ' "Yes"
                        drCL("RatePrivate") = True
                    Else
                        drCL("RatePrivate") = False
                    End If
                End If
                ' The tax fields come from form-level fields set elsewhere in the class, not from
                ' controls read in this method.
                drCL("TaxStatus") = miTaxStatus
                drCL("ExemptFixedFee") = miExemptFixedFee
                drCL("ExemptFlatTax") = miExemptFlatTax

                drCL("RevTaxExemptCodeID") = mRevTaxExemptCode
                drCL("SalesTaxExemptCodeID") = mSalesTaxExemptCode

                '// EMail Invoice
                If cboEMailInvoices.Text = Me.m_sMsg_0x00005f23_Yes Then ' "Yes"
                    ' Any text other than Yes, including an empty combo, stores 0.
                    drCL("EMailInvoices") = 1
                Else
                    drCL("EMailInvoices") = 0
                End If

                ' A status must be chosen. Only the Active text gives True; any other non-empty
                ' choice gives False.
                If cboAcc_Status.Text = "" Then
                    MsgBox(Me.m_sMsg_0x97c8023b_Select_the_STATUS_Option_in_Bil) '"Select the STATUS option in Billing information."
                    Exit Function
                Else
                    If cboAcc_Status.Text = Me.m_sMsg_0x04742e05_Active Then   'Active
                        drCL("StatusActive") = True
                    Else
                        drCL("StatusActive") = False
                    End If
                End If

                ' The three allowed-to-book names and the remarks store an empty string when their
                ' box is blank.
                If txtAllowtoBk1.Text = "" Then
                    drCL("AllowedtoBook1") = ""
                Else
                    drCL("AllowedtoBook1") = txtAllowtoBk1.Text
                End If

                If txtAllowToBk2.Text = "" Then
                    drCL("AllowedtoBook2") = ""
                Else
                    drCL("AllowedtoBook2") = txtAllowToBk2.Text
                End If

                If txtAllowToBk3.Text = "" Then
                    drCL("AllowedtoBook3") = ""
                Else
                    drCL("AllowedtoBook3") = txtAllowToBk3.Text
                End If

                If txtComments.Text = "" Then
                    drCL("Remarks") = ""
                Else
                    drCL("Remarks") = txtComments.Text
                End If

                'task719
                If txtTaxNumber.Text = "" Then
                    ' The tax and VAT numbers follow the same rule: a blank box stores an empty
                    ' string.
                    drCL("TaxNumber") = ""
                Else
                    drCL("TaxNumber") = txtTaxNumber.Text
                End If

                If txtVATNumber.Text = "" Then
                    drCL("VATNumber") = ""
                Else
                    drCL("VATNumber") = txtVATNumber.Text
                End If

                ' //Split Payment

                drCL("SplitPayment") = chkSplitPayment.Checked

                ' The document type stores the combo's displayed text, not a selected ID, and
                ' DBNull when it is empty.
                If cboDocType.Text = "" Then
                    drCL("DocType") = System.DBNull.Value
                Else
                    drCL("DocType") = cboDocType.Text
                End If

                ' The blank language entry has ID 0, so the <= 0 test maps it to DBNull; any
                ' positive ID is stored.
                If cboAcc_Language.SelectedValue <= 0 Then
                    drCL("CLLanguage") = System.DBNull.Value
                Else
                    drCL("CLLanguage") = cboAcc_Language.SelectedValue
                End If
                drCL("EndOfMonth") = cboxEndMonth.Checked


                drCL("SplitPayment") = chkSplitPayment.Checked

                ' Clearing drCL drops the local reference before the save; the row stays in
                ' mdsCityLedger.
                drCL = Nothing
            End With

            ' The save must come before AcceptChanges. Accepting first would mark the row
            ' unchanged, and UpdateDataset would then have nothing to send for it.
            Business.Globals.SQLServer.UpdateDataset(mdsCityLedger, "CityLedger")
            mdsCityLedger.AcceptChanges()
            'Find Changes.
            'Record Changes.
            CheckIfModified(mdsCityLedger.Tables("CityLedger"))

            ' This is reached only when the save and the change log both complete without an
            ' exception.
            bProceed = True

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
exitHere:
        Return bProceed
    End Function

    ''' <summary>
    ''' Logs field changes for gCLID by comparing two DataViews of the same table, column by column.
    ''' Each difference found is passed to AddNewToModDetail, which saves it at once.
    ''' </summary>
    Private Sub CheckIfModified(ByVal dtA As DataTable)
        Dim iRow As Integer
        Dim iCol As Integer
        Dim fldOldValue As String
        Dim fldNewValue As String
        Dim iClientId As Integer
        ' Both views wrap the same table. The ModifiedOriginal filter below makes dvCur expose the
        ' pre-edit version of modified rows, while dvOrig keeps the default filter of current
        ' rows.
        Dim dvCur As DataView = New DataView(dtA)
        Dim dvOrig As DataView = New DataView(dtA)

        'Get changed only
        dvCur.RowStateFilter = DataViewRowState.ModifiedOriginal

        Dim drvCur As DataRowView
        Dim drvOrig As DataRowView
        Dim k As Integer
        Dim sFieldName As String

        Try
            ' The two outer loops only repeat the scan once per row of the table. iRow and k are
            ' not used as indexes inside them.
            If dvCur.Table.Rows.Count >= 0 Then
                For iRow = 1 To dvCur.Table.Rows.Count
                    For k = 1 To dvOrig.Table.Rows.Count
                        For Each drvCur In dv
                            iCol = 1
                            ' Columns 1 through 40 are compared, so column 0 is never checked.
                            Do While iCol <= 40
                                For Each drvOrig In dvOrig
                                    ' A column is compared only when both versions hold a value. A
                                    ' change from or to DBNull is not logged.
                                    If IsDBNull(drvCur(iCol)) = False AndAlso IsDBNull(drvOrig(iCol)) = False Then
                                        ' The values are compared late-bound. Under Option Compare
                                        ' Text, two strings that differ only in case count as
                                        ' equal, so a case-only edit is not logged.
                                        If drvCur(iCol) <> drvOrig(iCol) Then
                                            iClientId = gCLID
                                            fldOldValue = drvCur(iCol)
                                            fldNewValue = drvOrig(iCol)
                                            ' Maps the column position to the label stored in
                                            ' CLModDetail. The labels depend on the CityLedger
                                            ' column order, so adding or reordering columns in
                                            ' that table shifts every label after the change.
                                            Select Case iCol
                                                Case 1
                                                    sFieldName = "ACCOUNT #"
                                                Case 2
                                                    sFieldName = "COMPANY NAME"
                                                Case 3
                                                    sFieldName = "Addr1_Company"
                                                Case 4
                                                    sFieldName = "Addr2_Company"
                                                Case 5
                                                    sFieldName = "CITY_Company"
                                                Case 6
                                                    sFieldName = "STATE_Company"
                                                Case 7
                                                    sFieldName = "CountryID_Company"
                                                Case 8
                                                    sFieldName = "ZIP_Company"
                                                Case 9
                                                    sFieldName = "ADDRESS 1_Billing"
                                                Case 10
                                                    sFieldName = "ADDRESS 2_Billing"
                                                Case 11
                                                    sFieldName = "CITY_Billing"
                                                Case 12
                                                    sFieldName = "STATE_Billing"
                                                Case 13
                                                    sFieldName = "BILLCOUNTRYID"
                                                Case 14
                                                    sFieldName = "ZIP_Billing"
                                                Case 15
                                                    sFieldName = "CONTACT FNAME"
                                                Case 16
                                                    sFieldName = "CONTACT LNAME"
                                                Case 17
                                                    sFieldName = "TERMS"
                                                Case 18
                                                    sFieldName = "DISCOUNT"
                                                Case 19
                                                    sFieldName = "DiscWITHINDays"
                                                Case 20
                                                    sFieldName = "CREDIT LIMIT"
                                                Case 21
                                                    sFieldName = "MemberCodeID"
                                                Case 22
                                                    sFieldName = "PHONE #_CountryCode"
                                                Case 23
                                                    sFieldName = "PHONE #_AreaCode"
                                                Case 24
                                                    sFieldName = "PHONE #_TelePhone"
                                                Case 25
                                                    sFieldName = "PHONE #_Ext"
                                                Case 26
                                                    sFieldName = "FAX #_AreaCode"
                                                Case 27
                                                    sFieldName = "FAX #_Fax"
                                                Case 28
                                                    sFieldName = "FAX #_Ext"
                                                Case 29
                                                    sFieldName = "EMAIL ADDRESS"
                                                Case 30
                                                    sFieldName = "ALLOW TO BILL"
                                                Case 31
                                                    sFieldName = "RATE OVERRIDE"
                                                Case 32
                                                    sFieldName = "RATE OVERRIDE_Weekend"
                                                Case 33
                                                    sFieldName = "RATE OVERRIDE_Weekday"
                                                Case 34
                                                    sFieldName = "RATE PRIVATE"
                                                Case 35
                                                    sFieldName = "TAX EXEMPT"
                                                Case 36
                                                    sFieldName = "STATUS_Billing Info"
                                                Case 37
                                                    sFieldName = "AUTHORIZED TO BOOK1"
                                                Case 38
                                                    sFieldName = "AUTHORIZED TO BOOK2"
                                                Case 39
                                                    sFieldName = "AUTHORIZED TO BOOK3"
                                                Case 40
                                                    sFieldName = "COMMENTS"
                                                Case 41
                                                    sFieldName = "EMAIL INVOICES"
                                            End Select
                                            ' The values are converted to strings when they are
                                            ' assigned to fldOldValue and fldNewValue, so numeric
                                            ' and Boolean columns are logged as text.
                                            AddNewToModDetail(iClientId, fldOldValue, fldNewValue, sFieldName)
                                        End If
                                    End If
                                Next
                                iCol += 1
                            Loop

                        Next
                    Next
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one audit row to CLModDetail and saves it immediately, so a save that changes several
    ''' fields makes one database update per changed field.
    ''' </summary>
    Private Sub AddNewToModDetail(ByVal iClientId As Integer, ByVal sOldValue As String, ByVal sNewValue As String, ByVal sFieldName As String)
        Dim drModDetail As DataRow
        Dim dtNow, dtNow2 As Date
        ' GetSysAccountingDates fills both dates. Only the first is used, as ModifiedDate.
        Business.Utility.GetSysAccountingDates(dtNow, dtNow2)
        ' A fresh CLModDetail dataset is loaded for each call, and the new row is added to it.
        mdsCLModDetail = CityLedger.dsModDetail()
        drModDetail = mdsCLModDetail.Tables("CLModDetail").NewRow()
        drModDetail("CLID") = iClientId
        ' Field labels are cut to 20 characters. For example, "RATE OVERRIDE_Weekend" (21
        ' characters) is stored as "RATE OVERRIDE_Weeken", and "STATUS_Billing Info" (19
        ' characters) is stored unchanged.
        drModDetail("FieldName") = Strings.Left(sFieldName, 20)
        drModDetail("Oldvalue") = sOldValue
        drModDetail("Newvalue") = sNewValue
        drModDetail("ModifiedDate") = dtNow
        ' The logged-in employee from VM_EmpLogIn is recorded as the person who made the change.
        drModDetail("ModifiedByID") = VM_EmpLogIn.EmployeeID
        mdsCLModDetail.Tables("CLModDetail").Rows.Add(drModDetail)
        ' The update is followed by AcceptChanges, so the added row is marked unchanged and would
        ' not be sent again by a later update on the same dataset.
        Business.Globals.SQLServer.UpdateDataset(mdsCLModDetail, "CLModDetail")
        mdsCLModDetail.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Binds each lookup combo to a list from BuildComboArray, using Description for display and ID
    ''' for value. A placeholder with ID 0 is put at index 0 so that UpdateNow can detect "nothing
    ''' chosen" from empty Text or from a value of 0 or less.
    ''' </summary>
    Private Sub LoadComboBoxes()

        marrCL = Business.Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "CLAcct", True)
        ' The account combo gets a visible "Select One" entry and starts on it, while the other
        ' combos get an empty-text entry.
        marrCL.Insert(0, New ComboArray(Me.m_sMsg_0xa3464cd6_Select_One, 0))  '"Select One"
        With cboAccNum
            .DataSource = marrCL
            .DisplayMember = "Description"
            .ValueMember = "ID"
            .SelectedIndex = 0
        End With

        marrCompany = Business.Utility.BuildComboArray("CityLedger", "Company", "CLID", "", "", "", "Company", True)
        marrCompany.Insert(0, New ComboArray("", 0))
        With cboAcc_ComName
            .DataSource = marrCompany
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With

        ' The two country combos are bound to separate list objects. If both used one list, they
        ' would share a binding position, and choosing a country in one would change the other.
        marrBillCountry = Business.Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)
        marrBillCountry.Insert(0, New ComboArray("", 0))
        With cboCountry_CoAdd
            .DataSource = marrBillCountry
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With
        marrCompCountry = Business.Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)
        marrCompCountry.Insert(0, New ComboArray("", 0))
        With cboCountry_BilAdd
            .DataSource = marrCompCountry
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With

        marrTermType = Business.Utility.BuildComboArray("TermType", "TermType", "TermTypeID", "", "", "", "", True)
        marrTermType.Insert(0, New ComboArray("", 0))
        With cboAcc_Terms
            .DataSource = marrTermType
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With

        ' Unlike the other calls, the member-code list passes MemberCode as an extra argument.
        marrMemCode = Business.Utility.BuildComboArray("CLMemberCode", "Description", "MemberCodeID", "MemberCode", "", "", "", True)
        marrMemCode.Insert(0, New ComboArray("", 0))
        With cboAcc_MemCode
            .DataSource = marrMemCode
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With

        marrLanguage = Business.Utility.BuildComboArray("LanguagePreference", "LanguageDescription", "LanguagePrefID", "", "", "", "", True)
        marrLanguage.Insert(0, New ComboArray("", 0))
        With cboAcc_Language
            .DataSource = marrLanguage
            .ValueMember = "ID"
            .DisplayMember = "Description"
        End With

        'Phone Type
        arrPhoneType1 = Business.Utility.BuildComboArray("PhoneType", "PhoneTypeDesc", "PhoneTypeID", "", "", "", "PhoneTypeID", True)
        ' Two separate phone-type lists are used, so the two phone-type combos keep independent
        ' selections, for the same reason as the country lists.
        arrPhoneType2 = Business.Utility.BuildComboArray("PhoneType", "PhoneTypeDesc", "PhoneTypeID", "", "", "", "PhoneTypeID", True)

        ' Each phone-type combo is bound only while it is empty. A second call to LoadComboBoxes
        ' leaves it as it is and does not attach a second KeyDown handler.
        If cboPhoneType1.Items.Count = 0 Then
            With cboPhoneType1
                .DataSource = arrPhoneType1
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
            End With
            ' The shared KeyDown handler from Business.Utility is attached only when the combo is
            ' bound, so it is added once per combo.
            AddHandler cboPhoneType1.KeyDown, AddressOf Business.Utility.ComboKeyDown
        End If

        If cboPhoneType2.Items.Count = 0 Then
            With cboPhoneType2
                .DataSource = arrPhoneType2
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
            End With
            AddHandler cboPhoneType2.KeyDown, AddressOf Business.Utility.ComboKeyDown
        End If

    End Sub

#End Region


End Class
