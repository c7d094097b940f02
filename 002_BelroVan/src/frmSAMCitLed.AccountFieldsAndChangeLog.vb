' Loads one city ledger account into the form's controls, records the loaded values as the
' pre-edit state, clears the controls, and writes per-field change-log rows. PopulateAccount finds
' the row for mCLID in mdtCityLedger and fills every control. It then calls StoreExistingFields so
' the m_ fields match what is displayed, and moves the form to BROWSE_SOURCE_SELECTED so
' UpdateSaveCancelButtons shows Save and Cancel. ClearAccount resets the same controls to defaults
' and drops mCLID and the dirty flag. AddNewCLModDetail logs one old/new value pair for the
' current mCLID and saves it at once. Option Compare Text makes the string equality tests in this
' file case-insensitive.
Option Compare Text
Imports BelroVan.Business
Imports BelroVan.Shared.Contracts
Partial Public Class frmSAMCitLed
    Inherits System.Windows.Forms.Form

#Region "local variables:"

    ' variables for save state (pre-edit condition):

#End Region


    ''' <summary>
    ''' Appends one change-log row for the current account (mCLID), stamped with the current time
    ''' and the logged-in employee, then pushes it straight to the database. Each call therefore
    ''' saves immediately rather than waiting for the account itself to be saved.
    ''' </summary>
    Private Sub AddNewCLModDetail(fName As String, oValue As String, nValue As String)
        Dim aRow As DataRow = mdsCLModDetail.Tables(0).NewRow()
        aRow("CLID") = mCLID
        aRow("ModifiedDate") = Now()
        aRow("ModifiedByID") = Globals.VM_EmpLogIn.EmployeeID
        aRow("FieldName") = fName
        ' In Visual Basic, a Nothing string compares equal to String.Empty. So both Nothing and ""
        ' are written as a single space, and the old/new columns never receive an empty string
        ' from this method.
        If oValue = String.Empty Then
            aRow("oldValue") = " "
        Else
            aRow("oldValue") = oValue
        End If
        If nValue = String.Empty Then
            aRow("Newvalue") = " "
        Else
            aRow("NewValue") = nValue
        End If
        ' The row is added to the local table first, so HasChanges is true from here on in the
        ' normal case.
        mdsCLModDetail.Tables(0).Rows.Add(aRow)
        Try
            If mdsCLModDetail.HasChanges() Then
                If Not mdsCLModDetail.HasErrors Then
                    ' GetChanges picks up every pending row in the set, not just the one added
                    ' above. A row left pending by an earlier failed call is sent again here, and
                    ' AcceptChanges then marks all of them unchanged so they are not resent.
                    Dim changes As DataSet = mdsCLModDetail.GetChanges()
                    Business.Management.UpdateDataSet(changes, "CLModDetail")
                    mdsCLModDetail.AcceptChanges()
                Else
                    ' When the set has row errors, nothing is sent and RejectChanges discards all
                    ' pending rows, including the one just added.
                    mdsCLModDetail.RejectChanges()
                End If
            End If
        Catch ex As Exception
            ' On an exception only a message is shown. Neither AcceptChanges nor RejectChanges
            ' runs, so the new row stays pending and is included by the next call's GetChanges.
            MsgBox(m_sMsg_Caught_exception & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides Save and Cancel from m_FormState alone: they are hidden only in
    ''' BROWSE_NO_SOURCE_SELECTED and shown in every other state. Enabled serves as the marker for
    ''' each button. Visible is changed only together with Enabled, and only when Enabled differs
    ''' from the target, so repeated calls do nothing.
    ''' </summary>
    Private Sub UpdateSaveCancelButtons()

        ' disable buttons if not adding/changing record:

        If m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED Then
            If pbCancel.Enabled Then
                pbCancel.Enabled = False
                pbCancel.Visible = False
            End If
            If pbSave.Enabled Then
                pbSave.Enabled = False
                pbSave.Visible = False
            End If
        Else
            If Not pbCancel.Enabled Then
                pbCancel.Enabled = True
                pbCancel.Visible = True
            End If
            If Not pbSave.Enabled Then
                pbSave.Enabled = True
                pbSave.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the current control contents into the m_ fields that hold the pre-edit values.
    ''' PopulateAccount calls it only after every control is filled, so the snapshot equals what was
    ''' just loaded.
    ''' </summary>
    Private Sub StoreExistingFields()
        'Get rid of any leading or trailing spaces in anything that could contain such:

        ' general tab:
        m_sCompany = Trim(txtCompany.Text)
        m_sAddress1 = Trim(txtAddress1.Text)
        m_sAddress2 = Trim(txtAddress2.Text)
        m_sCity = Trim(txtCity.Text)
        m_sState = Trim(txtState.Text)
        m_sZip = Trim(txtZip.Text)
        m_sCountry = Trim(cboCountry.Text)
        m_sMemberCodeID = Trim(cboMember.Text)


        m_sBillAddress1 = Trim(txtBillAddress1.Text)
        m_sBillAddress2 = Trim(txtBillAddress2.Text)
        m_sBillCity = Trim(txtBillCity.Text)
        m_sBillState = Trim(txtState1.Text)
        m_sBillZip = Trim(txtBillZip.Text)
        m_sBillCountry = Trim(cboBillCountry.Text)
        m_sTerms = Trim(cboTerms.Text)


        ' Blank or non-numeric text is stored as 0, so an empty box and a zero give the same
        ' snapshot value. The same pattern is used for discount days, credit limit and both
        ' override rates.
        If IsNumeric(txtDiscount.Text) Then
            m_dDiscount = CDec(txtDiscount.Text)
        Else
            m_dDiscount = 0
        End If

        If IsNumeric(txtDiscountDays.Text) Then
            m_sDiscountDays = Trim(txtDiscountDays.Text)
        Else
            m_sDiscountDays = 0
        End If

        If IsNumeric(txtCreditLimit.Text) Then
            m_dCreditLimit = CDec(txtCreditLimit.Text)
        Else
            m_dCreditLimit = 0
        End If

        m_sComments = Trim(txtComments.Text)

        m_sContactFName = Trim(txtContactFName.Text)
        m_sContactLName = Trim(txtContactLName.Text)
        m_sCountryCode = Trim(txtCountryCode.Text)
        m_sAreaCode = Trim(txtAreaCode.Text)
        m_sFaxAreaCode = Trim(txtFaxAreaCode.Text)
        ' Keeps at most iTelephonePart2 + iTelephonePart3 characters of Utility.OnlyNumeric's
        ' result. If those parts are 3 and 4, a stored 5551234 is shown by PopulateAccount as
        ' 555-1234, and only its first 7 characters are kept here.
        m_sPhone = Strings.Left(Utility.OnlyNumeric(txtPhone.Text), Globals.VM_App.iTelephonePart2 + Globals.VM_App.iTelephonePart3)
        m_sPhoneExt = Trim(txtPhoneExt.Text)
        m_sFax = Strings.Left(Utility.OnlyNumeric(txtFax.Text), Globals.VM_App.iTelephonePart2 + Globals.VM_App.iTelephonePart3)
        m_sFaxExt = Trim(txtFaxExt.Text)
        m_sEmail = Trim(txtEmail.Text)

        ' rate tab:
        m_bRDO1 = rdo1.Checked
        m_bRDO2 = rdo2.Checked

        ' Read by list position here, whereas cboPrivate below is read by SelectedValue. Index 0
        ' gives True and any other index, including -1 for no selection, gives False.
        If cboOverride.SelectedIndex = 0 Then
            m_bOverrideFlag = True
        Else
            m_bOverrideFlag = False
        End If

        If IsNumeric(txtOverride.Text) Then
            m_dOverride = CDec(txtOverride.Text)
        Else
            m_dOverride = 0
        End If


        If cboPrivate.SelectedValue = 1 Then
            m_bPrivate = True
        Else
            m_bPrivate = False
        End If

        If IsNumeric(txtWkendOverride.Text) Then
            m_dWkendOverride = CDec(txtWkendOverride.Text)
        Else
            m_dWkendOverride = 0
        End If

        m_sTaxStatus = Trim(cboTaxExempt.Text)
        ' This is the only text in the snapshot stored without Trim.
        m_sStatus = cboStatus.Text


        ' misc tab:
        m_sAllow1 = Trim(txtAllow1.Text)
        m_sAllow2 = Trim(txtAllow2.Text)
        m_sAllow3 = Trim(txtAllow3.Text)

    End Sub
    ''' <summary>
    ''' Returns every account control to its blank or default state. When bResetAccountSelection is
    ''' true, it also resets the account picker and re-runs SetupSourceControls for the current
    ''' m_FormState. The form state itself is left unchanged, and no database work is done.
    ''' </summary>
    Private Sub ClearAccount(bResetAccountSelection As Boolean)


#Region "Clear Color"       '#D 2025-05-08
        ' The picker is reset before SetupSourceControls, so that setup sees no account selected.
        If bResetAccountSelection Then
            cboAccount.SelectedValue = -1
            'MM-6816
            SetupSourceControls(m_FormState)
        End If
#End Region


        txtCompany.Clear()

        txtAddress1.Text = String.Empty
        txtAddress2.Text = String.Empty
        txtCity.Text = String.Empty
        txtState.Text = ""
        txtZip.Text = String.Empty
        cboCountry.SelectedValue = -1

        cboMember.SelectedValue = -1

        txtBillAddress1.Text = String.Empty
        txtBillAddress2.Text = String.Empty
        txtBillCity.Text = String.Empty
        txtState1.Text = ""
        txtBillZip.Text = String.Empty
        ' Country pickers, like the member picker, get -1, the same value PopulateAccount uses
        ' when the stored ID is DBNull.
        cboBillCountry.SelectedValue = -1
        '#184311
        cboTerms.SelectedValue = 1

        txtDiscount.Text = String.Empty
        txtDiscountDays.Text = String.Empty
        txtCreditLimit.Text = String.Empty
        txtComments.Text = String.Empty

        txtContactFName.Text = String.Empty
        txtContactLName.Text = String.Empty
        txtCountryCode.Text = String.Empty
        txtAreaCode.Text = String.Empty
        txtFaxAreaCode.Text = String.Empty
        txtPhone.Text = String.Empty
        txtPhoneExt.Text = String.Empty
        txtFax.Text = String.Empty
        txtFaxExt.Text = String.Empty
        txtEmail.Text = String.Empty

        ' These defaults mirror PopulateAccount's encodings: rdo1 checked corresponds to BillAll
        ' True, value 1 on cboOverride, cboPrivate and cboStatus corresponds to True, and 0 on
        ' cboTaxExempt and the phone types is the DBNull fallback.
        rdo1.Checked = True
        cboOverride.SelectedValue = 1
        txtOverride.Clear()
        txtOverride.Text = String.Empty
        cboPrivate.SelectedValue = 1
        txtWkendOverride.Clear()

        cboTaxExempt.SelectedValue = 0
        cboStatus.SelectedValue = 1

        txtAllow1.Text = String.Empty
        txtAllow2.Text = String.Empty
        txtAllow3.Text = String.Empty

        cboPhoneType1.SelectedValue = 0
        cboPhoneType2.SelectedValue = 1

        ' Dropping mCLID means a later PopulateAccount or AddNewCLModDetail has no account to
        ' refer to until a new one is chosen.
        mCLID = Nothing
        ' Cleared after all the control assignments above, so the blank form starts out not dirty
        ' whatever those assignments triggered.
        m_bDirty = False
    End Sub

    ''' <summary>
    ''' Fills the controls from the mdtCityLedger row whose CLID equals mCLID. It reapplies
    ''' SetupSourceControls for the current state first. On a match it snapshots the values and
    ''' switches to BROWSE_SOURCE_SELECTED.
    ''' </summary>
    Private Sub PopulateAccount()

        SetupSourceControls(m_FormState)


        Dim rowTail As Integer = mdtCityLedger.Rows.Count - 1

        ' Linear scan over the cached table, stopping at the first matching CLID. If no row
        ' matches, no control, snapshot or form state is touched.
        For index As Integer = 0 To rowTail
            If CInt(mdtCityLedger.Rows(index)("CLID")) = mCLID Then

                Dim telephone As String

                txtCompany.Text = mdtCityLedger.Rows(index)("Company")
                txtAddress1.Text = mdtCityLedger.Rows(index)("Addr1")

                ' if Null:
                If mdtCityLedger.Rows(index)("Addr2") Is DBNull.Value Then
                    txtAddress2.Text = ""
                Else
                    txtAddress2.Text = mdtCityLedger.Rows(index)("Addr2")
                End If

                If mdtCityLedger.Rows(index)("City") Is DBNull.Value Then
                    txtCity.Text = ""
                Else
                    txtCity.Text = mdtCityLedger.Rows(index)("City")
                End If

                If mdtCityLedger.Rows(index)("State") Is DBNull.Value Then
                    txtState.Text = ""
                Else
                    txtState.Text = mdtCityLedger.Rows(index)("State")
                End If

                If mdtCityLedger.Rows(index)("Zip") Is DBNull.Value Then
                    txtZip.Text = ""
                Else
                    txtZip.Text = mdtCityLedger.Rows(index)("Zip")
                End If

                If mdtCityLedger.Rows(index)("CountryID") Is DBNull.Value Then
                    cboCountry.SelectedValue = -1
                Else
                    cboCountry.SelectedValue = mdtCityLedger.Rows(index)("CountryID")
                End If

                If mdtCityLedger.Rows(index)("MemberCodeID") Is DBNull.Value Then
                    cboMember.SelectedValue = -1
                Else
                    cboMember.SelectedValue = mdtCityLedger.Rows(index)("MemberCodeID")
                End If

                If mdtCityLedger.Rows(index)("BillAddr1") Is DBNull.Value Then
                    txtBillAddress1.Text = ""
                Else
                    txtBillAddress1.Text = mdtCityLedger.Rows(index)("BillAddr1")
                End If

                If mdtCityLedger.Rows(index)("BillAddr2") Is DBNull.Value Then
                    txtBillAddress2.Text = ""
                Else
                    txtBillAddress2.Text = mdtCityLedger.Rows(index)("BillAddr2")
                End If

                If mdtCityLedger.Rows(index)("BillCity") Is DBNull.Value Then
                    txtBillCity.Text = ""
                Else
                    txtBillCity.Text = mdtCityLedger.Rows(index)("BillCity")
                End If

                If mdtCityLedger.Rows(index)("BillState") Is DBNull.Value Then
                    txtState1.Text = ""
                Else
                    txtState1.Text = mdtCityLedger.Rows(index)("BillState")
                End If

                If mdtCityLedger.Rows(index)("BillZip") Is DBNull.Value Then
                    txtBillZip.Text = ""
                Else
                    txtBillZip.Text = mdtCityLedger.Rows(index)("BillZip")
                End If

                If mdtCityLedger.Rows(index)("BillCountryID") Is DBNull.Value Then
                    cboBillCountry.SelectedValue = -1
                Else
                    cboBillCountry.SelectedValue = mdtCityLedger.Rows(index)("BillCountryID")
                End If


                cboTerms.SelectedValue = mdtCityLedger.Rows(index)("TermTypeID")

                If mdtCityLedger.Rows(index)("NetDiscount") Is DBNull.Value Then
                    txtDiscount.Text = ""
                Else
                    txtDiscount.Text = mdtCityLedger.Rows(index)("NetDiscount")
                End If

                If mdtCityLedger.Rows(index)("DiscWithinDays") Is DBNull.Value Then
                    txtDiscountDays.Text = ""
                Else
                    txtDiscountDays.Text = mdtCityLedger.Rows(index)("DiscWithinDays")
                End If

                If mdtCityLedger.Rows(index)("CreditLimit") Is DBNull.Value Then
                    txtCreditLimit.Text = ""
                Else
                    ' Shown in the current culture's currency format. Later, StoreExistingFields
                    ' reads this formatted text back through IsNumeric and CDec.
                    txtCreditLimit.Text = CDec(mdtCityLedger.Rows(index)("CreditLimit")).ToString("c")
                End If

                If mdtCityLedger.Rows(index)("Remarks") Is DBNull.Value Then
                    txtComments.Text = ""
                Else
                    txtComments.Text = mdtCityLedger.Rows(index)("Remarks")
                End If

                If mdtCityLedger.Rows(index)("ContactFName") Is DBNull.Value Then
                    txtContactFName.Text = ""
                Else
                    txtContactFName.Text = mdtCityLedger.Rows(index)("ContactFName")
                End If

                If mdtCityLedger.Rows(index)("ContactLName") Is DBNull.Value Then
                    txtContactLName.Text = ""
                Else
                    txtContactLName.Text = mdtCityLedger.Rows(index)("ContactLName")
                End If

                If mdtCityLedger.Rows(index)("CountryCode") Is DBNull.Value Then
                    txtCountryCode.Text = ""
                Else
                    txtCountryCode.Text = mdtCityLedger.Rows(index)("CountryCode")
                End If

                If mdtCityLedger.Rows(index)("AreaCode") Is DBNull.Value Then
                    txtAreaCode.Text = ""
                Else
                    txtAreaCode.Text = mdtCityLedger.Rows(index)("AreaCode")
                End If

                If mdtCityLedger.Rows(index)("FaxAreaCode") Is DBNull.Value Then
                    txtFaxAreaCode.Text = ""
                Else
                    txtFaxAreaCode.Text = mdtCityLedger.Rows(index)("FaxAreaCode")
                End If

                If mdtCityLedger.Rows(index)("Telephone") Is DBNull.Value Then
                    txtPhone.Text = ""
                Else
                    telephone = mdtCityLedger.Rows(index)("Telephone")
                    ' Splits the stored digits after iTelephonePart2 characters. With a part size
                    ' of 3, 5551234 becomes "555" & "-" & "1234" = 555-1234. A value shorter than
                    ' the part, such as 55, gives "55-", because Mid past the end returns an empty
                    ' string.
                    txtPhone.Text = Strings.Left(telephone, Globals.VM_App.iTelephonePart2) & _
                                     "-" & _
                                     Mid(telephone, Globals.VM_App.iTelephonePart2 + 1)
                End If

                If mdtCityLedger.Rows(index)("TelExt") Is DBNull.Value Then
                    txtPhoneExt.Text = ""
                Else
                    txtPhoneExt.Text = mdtCityLedger.Rows(index)("TelExt")
                End If

                If mdtCityLedger.Rows(index)("Fax") Is DBNull.Value Then
                    txtFax.Text = ""
                Else
                    telephone = mdtCityLedger.Rows(index)("Fax")
                    ' Same split as the telephone. StoreExistingFields later passes this text
                    ' through Utility.OnlyNumeric and the same length cap.
                    txtFax.Text = Strings.Left(telephone, Globals.VM_App.iTelephonePart2) & _
                             "-" & _
                             Mid(telephone, Globals.VM_App.iTelephonePart2 + 1)
                End If

                If mdtCityLedger.Rows(index)("FaxExt") Is DBNull.Value Then
                    txtFaxExt.Text = ""
                Else
                    txtFaxExt.Text = mdtCityLedger.Rows(index)("FaxExt")
                End If

                If mdtCityLedger.Rows(index)("Email") Is DBNull.Value Then
                    txtEmail.Text = ""
                Else
                    txtEmail.Text = mdtCityLedger.Rows(index)("Email")
                End If


                ' BillAll selects between the two radio buttons, and StoreExistingFields records
                ' their Checked states as m_bRDO1 and m_bRDO2.
                If mdtCityLedger.Rows(index)("BillAll") = True Then
                    rdo1.Checked = True
                Else
                    rdo2.Checked = True
                End If

                If mdtCityLedger.Rows(index)("OverrideRateWkDay") Is DBNull.Value Then
                    txtOverride.Text = ""
                Else
                    txtOverride.Text = CDec(mdtCityLedger.Rows(index)("OverrideRateWkDay")).ToString("c")
                End If

                If mdtCityLedger.Rows(index)("RatePrivate") = True Then
                    cboPrivate.SelectedValue = 1
                Else
                    cboPrivate.SelectedValue = 0
                End If

                If mdtCityLedger.Rows(index)("OverrideRateWkEnd") Is DBNull.Value Then
                    txtWkendOverride.Text = ""
                Else
                    txtWkendOverride.Text = CDec(mdtCityLedger.Rows(index)("OverrideRateWkEnd")).ToString("c")
                End If

                ' This runs after both override boxes were filled above. When AllowOverride is
                ' false it blanks and disables them, so the snapshot taken below records empty
                ' override text (stored as 0).
                If mdtCityLedger.Rows(index)("AllowOverride") = True Then
                    cboOverride.SelectedValue = 1
                    txtOverride.Enabled = True
                    txtWkendOverride.Enabled = True
                Else
                    cboOverride.SelectedValue = 0
                    txtOverride.Text = ""
                    txtWkendOverride.Text = ""
                    txtOverride.Enabled = False
                    txtWkendOverride.Enabled = False
                End If

                If mdtCityLedger.Rows(index)("TaxStatus") Is DBNull.Value Then
                    cboTaxExempt.SelectedValue = 0
                Else
                    cboTaxExempt.SelectedValue = CInt(mdtCityLedger.Rows(index)("TaxStatus"))
                End If

                If mdtCityLedger.Rows(index)("StatusActive") = True Then
                    cboStatus.SelectedValue = 1
                Else
                    cboStatus.SelectedValue = 0
                End If

                If mdtCityLedger.Rows(index)("AllowedtoBook1") Is DBNull.Value Then
                    txtAllow1.Text = ""
                Else
                    txtAllow1.Text = mdtCityLedger.Rows(index)("AllowedtoBook1")
                End If

                If mdtCityLedger.Rows(index)("AllowedtoBook2") Is DBNull.Value Then
                    txtAllow2.Text = ""
                Else
                    txtAllow2.Text = mdtCityLedger.Rows(index)("AllowedtoBook2")
                End If

                If mdtCityLedger.Rows(index)("AllowedtoBook3") Is DBNull.Value Then
                    txtAllow3.Text = ""
                Else
                    txtAllow3.Text = mdtCityLedger.Rows(index)("AllowedtoBook3")
                End If

                ' DBNull phone types fall back to 0, the same value ClearAccount gives
                ' cboPhoneType1.
                If mdtCityLedger.Rows(index)("PhoneTypeID1") IsNot Convert.DBNull Then
                    cboPhoneType1.SelectedValue = CInt(mdtCityLedger.Rows(index)("PhoneTypeID1"))
                Else
                    cboPhoneType1.SelectedValue = 0
                End If

                If mdtCityLedger.Rows(index)("PhoneTypeID2") IsNot Convert.DBNull Then
                    cboPhoneType2.SelectedValue = CInt(mdtCityLedger.Rows(index)("PhoneTypeID2"))
                Else
                    cboPhoneType2.SelectedValue = 0
                End If

                ' Taken only after every control is set, including the override blanking above, so
                ' the pre-edit fields match the display exactly.
                StoreExistingFields()

                ' The state is set before UpdateSaveCancelButtons because that method reads
                ' m_FormState. Any state other than BROWSE_NO_SOURCE_SELECTED shows Save and
                ' Cancel.
                m_FormState = eFormMode.BROWSE_SOURCE_SELECTED
                UpdateSaveCancelButtons()

                ' Leaves after the first match, so a duplicate CLID further down the table is
                ' never loaded.
                Return
            End If
        Next

    End Sub

End Class
