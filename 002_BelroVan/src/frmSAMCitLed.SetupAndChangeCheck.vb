' Backs a form for editing city-ledger accounts. On load it reads the city-ledger table and the
' modification-detail data, binds every lookup combo box, and calls ClearAccount(True).
' SetupComboBoxes builds the combo lists. Several lists get a blank first entry with ID -1, while
' the YES/NO and status lists keep a fixed order that CheckCLModDetail reads by index.
' SetupSourceControls enables or disables the whole group of editable fields for a form mode, then
' refreshes the Save and Cancel buttons. CheckCLModDetail compares the values held in the m_
' fields with what the controls now show, and passes each difference to AddNewCLModDetail as a
' label with old and new text; Option Compare Text makes those string comparisons ignore case.
Option Compare Text
Imports BelroVan.Business


Partial Public Class frmSAMCitLed
    Inherits System.Windows.Forms.Form

#Region "Properties"
    ''' <summary>
    ''' Writing GenID picks the matching entry in cboAccount by its ID value. The getter has no
    ''' statements, so reading the property returns the Integer default of 0.
    ''' </summary>
    Public Property GenID() As Integer
        Get

        End Get
        Set(ByVal Value As Integer)
            ' The flag and the browse mode are set before the combo selection changes, so any code
            ' that runs in response to the new selection already sees a loaded form in browse mode
            ' with no source selected.
            FormLoaded = True
            m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED

            ' gets primary key value such as AccountID
            cboAccount.SelectedValue = Value

        End Set
    End Property
#End Region

#Region "Form Level Constants, Types, Data Members, and Enums"
#End Region

#Region "frmSAMRepFor_Load"
    ''' <summary>
    ''' Loads the form, initializes global data and populates the combo boxes
    ''' </summary>    
    Private Sub frmSAMRepFor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The form is translated first, so the controls show their translated text before any data
        ' is bound to them.
        Globals.Translate.TranslateForm(Me)
        ' FormLoaded stays False while the tables are read and the combos are bound, and it is set
        ' True only as the last step. This lets other members tell setup-driven events apart from
        ' user actions.
        FormLoaded = False
        ' The city-ledger table and the modification-detail data set are read before the combos
        ' are built, so both are available to later steps of loading.
        mdtCityLedger = Globals.Tables.CityLedger("")
        mdsCLModDetail = Business.Management.GetCLModDetail()
        ' The combos must be bound before ClearAccount runs, because clearing an account works on
        ' controls that already have their lists.
        Call SetupComboBoxes()
        m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
        ' ClearAccount(True) runs while FormLoaded is still False and after the mode is set to
        ' BROWSE_NO_SOURCE_SELECTED.
        Call ClearAccount(True)
        FormLoaded = True
    End Sub
#End Region

#Region "SetupComboBoxes"
    ''' <summary>
    ''' Each combo shows the Description member of its ComboArray items and uses their ID member as
    ''' the selected value. Each combo also gets Utility.ComboKeyDown as a KeyDown handler. Only the
    ''' two phone-type combos guard against being bound a second time.
    ''' </summary>
    Private Sub SetupComboBoxes()
        ' Builds the account list from the CityLedger table, showing CLAcct and keyed by CLID.
        marrCLAccounts = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "", True)
        ' A blank entry with ID -1 goes in front of the account list, so the combo can show no
        ' account. Selecting the value -1 therefore picks this empty row rather than a real
        ' account. Country, member and bill country get the same blank entry.
        marrCLAccounts.Insert(0, New ComboArray("", -1))
        cboAccount.DataSource = marrCLAccounts
        cboAccount.DisplayMember = "Description"
        cboAccount.ValueMember = "ID"
        AddHandler cboAccount.KeyDown, AddressOf Utility.ComboKeyDown

        marrCountry = Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)
        marrCountry.Insert(0, New ComboArray("", -1))
        cboCountry.DataSource = marrCountry
        cboCountry.DisplayMember = "Description"
        cboCountry.ValueMember = "ID"
        AddHandler cboCountry.KeyDown, AddressOf Utility.ComboKeyDown

        marrMember = Utility.BuildComboArray("CLMemberCode", "Description", "MemberCodeID", "", "", "", "", True)
        marrMember.Insert(0, New ComboArray("", -1))
        cboMember.DataSource = marrMember
        cboMember.DisplayMember = "Description"
        cboMember.ValueMember = "ID"
        AddHandler cboMember.KeyDown, AddressOf Utility.ComboKeyDown

        marrBillCountry = Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)
        marrBillCountry.Insert(0, New ComboArray("", -1))
        cboBillCountry.DataSource = marrBillCountry
        cboBillCountry.DisplayMember = "Description"
        cboBillCountry.ValueMember = "ID"
        AddHandler cboBillCountry.KeyDown, AddressOf Utility.ComboKeyDown

        ' The terms list gets no blank entry, so one of the real term types is always shown once
        ' the list has items.
        marrTerms = Utility.BuildComboArray("TermType", "Description", "TermTypeID", "", "", "", "", True)
        cboTerms.DataSource = marrTerms
        cboTerms.DisplayMember = "Description"
        cboTerms.ValueMember = "ID"
        AddHandler cboTerms.KeyDown, AddressOf Utility.ComboKeyDown

        ' Each Insert(0, ...) pushes the earlier item down, so YES goes in first and NO lands in
        ' front of it. The result is NO at index 0 and YES at index 1. CheckCLModDetail depends on
        ' this order when it treats SelectedIndex = 1 as YES.
        marrOverride = New ArrayList
        marrOverride.Insert(0, New ComboArray("YES", 1))
        marrOverride.Insert(0, New ComboArray("NO", 0))
        cboOverride.DataSource = marrOverride
        cboOverride.DisplayMember = "Description"
        cboOverride.ValueMember = "ID"
        AddHandler cboOverride.KeyDown, AddressOf Utility.ComboKeyDown

        ' Same two-step insert as the override list, which leaves NO at index 0 and YES at index
        ' 1.
        marrPrivate = New ArrayList
        marrPrivate.Insert(0, New ComboArray("YES", 1))
        marrPrivate.Insert(0, New ComboArray("NO", 0))
        cboPrivate.DataSource = marrPrivate
        cboPrivate.DisplayMember = "Description"
        cboPrivate.ValueMember = "ID"
        AddHandler cboPrivate.KeyDown, AddressOf Utility.ComboKeyDown

        ' Same order for tax exempt: NO at index 0 and YES at index 1. CheckCLModDetail compares
        ' this combo by its displayed text, not by its index.
        marrExempt = New ArrayList
        marrExempt.Insert(0, New ComboArray("YES", 1))
        marrExempt.Insert(0, New ComboArray("NO", 0))
        cboTaxExempt.DataSource = marrExempt
        cboTaxExempt.DisplayMember = "Description"
        cboTaxExempt.ValueMember = "ID"
        AddHandler cboTaxExempt.KeyDown, AddressOf Utility.ComboKeyDown

        ' The inserts leave INACTIVE (ID 0) at index 0 and ACTIVE (ID 1) at index 1.
        ' CheckCLModDetail compares the displayed word, ACTIVE or INACTIVE, with m_sStatus.
        marrStatus = New ArrayList
        marrStatus.Insert(0, New ComboArray("ACTIVE", 1))
        marrStatus.Insert(0, New ComboArray("INACTIVE", 0))
        cboStatus.DataSource = marrStatus
        cboStatus.DisplayMember = "Description"
        cboStatus.ValueMember = "ID"
        AddHandler cboStatus.KeyDown, AddressOf Utility.ComboKeyDown

        ' Two separate lists are built from the same PhoneType query. If both combos were bound to
        ' one list object, they would share a single binding position, and choosing a type in one
        ' would move the other.
        arrPhoneType1 = Utility.BuildComboArray("PhoneType", "PhoneTypeDesc", "PhoneTypeID", "", "", "", "PhoneTypeID", True)
        arrPhoneType2 = Utility.BuildComboArray("PhoneType", "PhoneTypeDesc", "PhoneTypeID", "", "", "", "PhoneTypeID", True)
        ' The Items.Count = 0 test binds the combo and adds the KeyDown handler only the first
        ' time. On a later call the existing binding and handler are left alone, so the handler is
        ' not attached twice. The combo starts at the entry whose ID is 0.
        If cboPhoneType1.Items.Count = 0 Then
            With cboPhoneType1
                .DataSource = arrPhoneType1
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
            End With
            AddHandler cboPhoneType1.KeyDown, AddressOf Utility.ComboKeyDown
        End If
        If cboPhoneType2.Items.Count = 0 Then
            With cboPhoneType2
                .DataSource = arrPhoneType2
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
            End With
            AddHandler cboPhoneType2.KeyDown, AddressOf Utility.ComboKeyDown
        End If

    End Sub
#End Region

#Region "SetupSourceControls"
    ''' <summary>
    ''' Only three modes change anything. BROWSE_NO_SOURCE_SELECTED disables the editable fields,
    ''' while BROWSE_SOURCE_SELECTED and UPDATE_SOURCE_SELECTED both enable the same set. Any other
    ''' mode leaves the controls as they are but still refreshes the buttons.
    ''' </summary>
    Private Sub SetupSourceControls(ByVal Mode As eFormMode)
        Select Case Mode
            Case eFormMode.BROWSE_NO_SOURCE_SELECTED
                ' txtAddress1 acts as the marker for the whole group. If it is already disabled,
                ' nothing is touched, so a field disabled or enabled on its own elsewhere keeps
                ' that state. Changing txtAddress1 separately would make this method skip the
                ' group.
                If txtAddress1.Enabled Then
                    txtAddress1.Enabled = False
                    txtAddress2.Enabled = False
                    txtBillAddress1.Enabled = False
                    txtBillAddress2.Enabled = False
                    txtBillCity.Enabled = False
                    txtBillZip.Enabled = False
                    txtAreaCode.Enabled = False
                    txtCity.Enabled = False
                    txtCompany.Enabled = False
                    txtContactFName.Enabled = False
                    txtContactLName.Enabled = False
                    txtCountryCode.Enabled = False
                    txtEmail.Enabled = False
                    txtFax.Enabled = False
                    txtFaxAreaCode.Enabled = False
                    txtFaxExt.Enabled = False
                    txtPhone.Enabled = False
                    txtPhoneExt.Enabled = False
                    txtZip.Enabled = False

                    txtAllow1.Enabled = False
                    txtAllow2.Enabled = False
                    txtAllow3.Enabled = False
                    txtDiscountDays.Enabled = False
                    txtComments.Enabled = False
                    txtCreditLimit.Enabled = False
                    txtDiscount.Enabled = False
                    txtOverride.Enabled = False
                    txtWkendOverride.Enabled = False
                    cboBillCountry.Enabled = False
                    txtState1.Enabled = False
                    cboMember.Enabled = False
                    cboPrivate.Enabled = False
                    cboStatus.Enabled = False
                    cboTaxExempt.Enabled = False
                    cboTerms.Enabled = False
                    rdo1.Enabled = False
                    rdo2.Enabled = False
                    cboCountry.Enabled = False
                    cboOverride.Enabled = False
                    cboStatus.Enabled = False
                    txtState.Enabled = False

                End If

            ' Enables the same controls that the first branch disables. The block runs only when
            ' txtAddress1 is currently disabled.
            Case eFormMode.BROWSE_SOURCE_SELECTED
                If txtAddress1.Enabled = False Then
                    txtAddress1.Enabled = True
                    txtAddress2.Enabled = True
                    txtBillAddress1.Enabled = True
                    txtBillAddress2.Enabled = True
                    txtBillCity.Enabled = True
                    txtBillZip.Enabled = True
                    txtAreaCode.Enabled = True
                    txtCity.Enabled = True
                    txtCompany.Enabled = True
                    txtContactFName.Enabled = True
                    txtContactLName.Enabled = True
                    txtCountryCode.Enabled = True
                    txtEmail.Enabled = True
                    txtFax.Enabled = True
                    txtFaxAreaCode.Enabled = True
                    txtFaxExt.Enabled = True
                    txtPhone.Enabled = True
                    txtPhoneExt.Enabled = True
                    txtZip.Enabled = True

                    rdo1.Enabled = True
                    rdo2.Enabled = True
                    cboOverride.Enabled = True

                    txtAllow1.Enabled = True
                    txtAllow2.Enabled = True
                    txtAllow3.Enabled = True
                    txtDiscountDays.Enabled = True
                    txtComments.Enabled = True
                    txtCreditLimit.Enabled = True
                    txtDiscount.Enabled = True
                    txtOverride.Enabled = True
                    txtWkendOverride.Enabled = True
                    cboBillCountry.Enabled = True
                    txtState1.Enabled = True
                    cboMember.Enabled = True
                    cboPrivate.Enabled = True
                    cboStatus.Enabled = True
                    cboTaxExempt.Enabled = True
                    cboTerms.Enabled = True
                    cboCountry.Enabled = True
                    cboStatus.Enabled = True
                    txtState.Enabled = True

                End If
            ' This branch is identical to the BROWSE_SOURCE_SELECTED branch; the update mode needs
            ' no extra controls enabled here.
            Case eFormMode.UPDATE_SOURCE_SELECTED
                If txtAddress1.Enabled = False Then
                    txtAddress1.Enabled = True
                    txtAddress2.Enabled = True
                    txtBillAddress1.Enabled = True
                    txtBillAddress2.Enabled = True
                    txtBillCity.Enabled = True
                    txtBillZip.Enabled = True
                    txtAreaCode.Enabled = True
                    txtCity.Enabled = True
                    txtCompany.Enabled = True
                    txtContactFName.Enabled = True
                    txtContactLName.Enabled = True
                    txtCountryCode.Enabled = True
                    txtEmail.Enabled = True
                    txtFax.Enabled = True
                    txtFaxAreaCode.Enabled = True
                    txtFaxExt.Enabled = True
                    txtPhone.Enabled = True
                    txtPhoneExt.Enabled = True
                    txtZip.Enabled = True

                    rdo1.Enabled = True
                    rdo2.Enabled = True
                    cboOverride.Enabled = True

                    txtAllow1.Enabled = True
                    txtAllow2.Enabled = True
                    txtAllow3.Enabled = True
                    txtDiscountDays.Enabled = True
                    txtComments.Enabled = True
                    txtCreditLimit.Enabled = True
                    txtDiscount.Enabled = True
                    txtOverride.Enabled = True
                    txtWkendOverride.Enabled = True
                    cboBillCountry.Enabled = True
                    txtState1.Enabled = True
                    cboMember.Enabled = True
                    cboPrivate.Enabled = True
                    cboStatus.Enabled = True
                    cboTaxExempt.Enabled = True
                    cboTerms.Enabled = True
                    cboCountry.Enabled = True
                    cboStatus.Enabled = True

                    txtState.Enabled = True

                End If
        End Select
        ' The buttons are refreshed in every mode, including when the enable block was skipped.
        UpdateSaveCancelButtons()
        ' DoEvents handles pending window messages, so the enabled and disabled states are
        ' repainted before control returns to the caller.
        System.Windows.Forms.Application.DoEvents()
    End Sub
#End Region

#Region "CheckCLModDetail"
    ''' <summary>
    ''' Compares the client data read from the database with the current client data fields.
    ''' </summary>

    Private Sub CheckCLModDetail()
        ' field, OldValue and NewValue are reused for every check. Each check fills all three
        ' before calling AddNewCLModDetail.
        Dim field As String
        Dim OldValue As String
        Dim NewValue As String
        ' With mCLID = 0 nothing is recorded, so only an account that has an ID is checked. Every
        ' check in this method compares values independently, and each difference adds one detail
        ' entry in the order the checks appear.
        If mCLID <> 0 Then
            ' Both sides are trimmed, and Option Compare Text ignores case, so "Main St " and
            ' "main st" count as equal and produce no entry.
            If Trim(m_sCompany) <> Trim(txtCompany.Text) Then
                field = "Company"
                OldValue = Trim(m_sCompany)
                NewValue = Trim(txtCompany.Text)
                AddNewCLModDetail(field, OldValue, NewValue)
            End If
            If Trim(m_sAddress1) <> Trim(txtAddress1.Text) Then
                field = "Address1"
                OldValue = Trim(m_sAddress1)
                NewValue = Trim(txtAddress1.Text)
                AddNewCLModDetail(field, OldValue, NewValue)
            End If
            If Trim(m_sAddress2) <> Trim(txtAddress2.Text) Then
                field = "Address2"
                OldValue = Trim(m_sAddress2)
                NewValue = Trim(txtAddress2.Text)
                AddNewCLModDetail(field, OldValue, NewValue)
            End If
            If Trim(m_sBillAddress1) <> Trim(txtBillAddress1.Text) Then
                field = "Bill Address1"
                OldValue = Trim(m_sBillAddress1)
                NewValue = Trim(txtBillAddress1.Text)
                AddNewCLModDetail(field, OldValue, NewValue)
            End If
            If Trim(m_sBillAddress2) <> Trim(txtBillAddress2.Text) Then
                field = "Bill Address2"
                OldValue = Trim(m_sBillAddress2)
                NewValue = Trim(txtBillAddress2.Text)
                AddNewCLModDetail(field, OldValue, NewValue)
            End If
            If Trim(m_sBillCity) <> Trim(txtBillCity.Text) Then
                field = "Bill City"
                OldValue = Trim(m_sBillCity)
                NewValue = Trim(txtBillCity.Text)
                AddNewCLModDetail(field, OldValue, NewValue)
            End If
            If Trim(m_sBillZip) <> Trim(txtBillZip.Text) Then
                field = "Bill Zip"
                OldValue = Trim(m_sBillZip)
                NewValue = Trim(txtBillZip.Text)
                AddNewCLModDetail(field, OldValue, NewValue)
            End If
            If Trim(m_sAreaCode) <> Trim(txtAreaCode.Text) Then
                field = "Area Code"
                OldValue = Trim(m_sAreaCode)
                NewValue = Trim(txtAreaCode.Text)
                AddNewCLModDetail(field, OldValue, NewValue)
            End If
            If Trim(m_sCity) <> Trim(txtCity.Text) Then
                field = "City"
                OldValue = Trim(m_sCity)
                NewValue = Trim(txtCity.Text)
                AddNewCLModDetail(field, OldValue, NewValue)
            End If
            If Trim(m_sContactFName) <> Trim(txtContactFName.Text) Then
                field = "First Name"
                OldValue = Trim(m_sContactFName)
                NewValue = Trim(txtContactFName.Text)
                AddNewCLModDetail(field, OldValue, NewValue)
            End If
            If Trim(m_sContactLName) <> Trim(txtContactLName.Text) Then
                field = "Last Name"
                OldValue = Trim(m_sContactLName)
                NewValue = Trim(txtContactLName.Text)
                AddNewCLModDetail(field, OldValue, NewValue)

            End If
            If Trim(m_sCountryCode) <> Trim(txtCountryCode.Text) Then
                field = "Country code"
                OldValue = Trim(m_sCountryCode)
                NewValue = Trim(txtCountryCode.Text)
                AddNewCLModDetail(field, OldValue, NewValue)

            End If

            ' From this check on, the comparison still trims both values, but the recorded old and
            ' new text is taken as it stands. A value with trailing spaces is therefore recorded
            ' with them.
            If Trim(m_sState) <> Trim(txtState.Text) Then
                field = "State"
                OldValue = m_sState
                NewValue = txtState.Text
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            If Trim(m_sZip) <> Trim(txtZip.Text) Then
                field = "Zip code"
                OldValue = m_sZip
                NewValue = txtZip.Text
                AddNewCLModDetail(field, OldValue, NewValue)
            End If


            ' Country is compared using the combo's display text, the country name, rather than
            ' its ID value.
            If Trim(m_sCountry) <> Trim(cboCountry.Text) Then
                field = "Country"
                OldValue = m_sCountry
                NewValue = cboCountry.Text
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            ' The phone check uses the same digit-only, length-cut form of the text on both the
            ' test and the recorded value. If the field holds fewer digits than the cut length,
            ' Strings.Left returns all of them.
            If Trim(m_sPhone) <> Strings.Left(Utility.OnlyNumeric(txtPhone.Text), Globals.VM_App.iTelephonePart2 + Globals.VM_App.iTelephonePart3) Then
                field = "Telephone"
                OldValue = m_sPhone
                ' The recorded phone number is cut to iTelephonePart2 + iTelephonePart3 characters
                ' of the OnlyNumeric result; with parts of 3 and 4 that is 7 characters. The test
                ' above compares the same digits with the saved ones, so a change in formatting
                ' alone produces no entry.
                NewValue = Strings.Left(Utility.OnlyNumeric(txtPhone.Text), Globals.VM_App.iTelephonePart2 + Globals.VM_App.iTelephonePart3)
                AddNewCLModDetail(field, OldValue, NewValue)

            End If

            If Trim(m_sPhoneExt) <> Trim(txtPhoneExt.Text) Then
                field = "Telephone ext"
                OldValue = m_sPhoneExt
                NewValue = txtPhoneExt.Text
                AddNewCLModDetail(field, OldValue, NewValue)

            End If

            If Trim(m_sFaxAreaCode) <> Trim(txtFaxAreaCode.Text) Then
                field = "Fax Area code"
                OldValue = m_sFaxAreaCode
                NewValue = txtFaxAreaCode.Text
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            ' The fax number follows the telephone rule. Only the digits are kept, cut to
            ' iTelephonePart2 + iTelephonePart3 characters, and compared with the trimmed m_sFax.
            If Trim(m_sFax) <> Strings.Left(Utility.OnlyNumeric(txtFax.Text), Globals.VM_App.iTelephonePart2 + Globals.VM_App.iTelephonePart3) Then
                field = "Fax number"
                OldValue = m_sFax
                NewValue = Strings.Left(Utility.OnlyNumeric(txtFax.Text), Globals.VM_App.iTelephonePart2 + Globals.VM_App.iTelephonePart3)
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            If Trim(m_sFaxExt) <> Trim(txtFaxExt.Text) Then
                field = "Fax ext"
                OldValue = m_sFaxExt
                NewValue = txtFaxExt.Text
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            If Trim(m_sEmail) <> Trim(txtEmail.Text) Then
                field = "Email"
                OldValue = m_sEmail
                NewValue = txtEmail.Text
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            ' Only a move onto rdo1 is recorded, as Room and Tax Only changing to All. The label
            ' is the same one used for rdo2, with the old and new texts swapped.
            If rdo1.Checked = True And m_bRDO1 = False Then
                field = "Allow to bill"
                OldValue = m_sMsg_Room_and_Tax_Only
                NewValue = m_sMsg_All
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            ' The reverse move onto rdo2 is recorded as All changing to Room and Tax Only. If
            ' neither flag changed, neither check records anything.
            If rdo2.Checked = True And m_bRDO2 = False Then
                field = "Allow to bill"
                OldValue = m_sMsg_All
                NewValue = m_sMsg_Room_and_Tax_Only
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            ' m_bOverrideFlag is True when the account was loaded with NO (index 0) chosen.
            If cboOverride.SelectedIndex = 1 And m_bOverrideFlag = True Then
                field = "Rate Override"
                OldValue = m_sMsg_No
                NewValue = m_sMsg_Yes
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            If Trim(m_sAllow1) <> Trim(txtAllow1.Text) Then
                field = "Authorized to Book1"
                OldValue = m_sAllow1
                NewValue = txtAllow1.Text
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            If Trim(m_sAllow2) <> Trim(txtAllow2.Text) Then
                field = "Authorized to Book2"
                OldValue = m_sAllow2
                NewValue = txtAllow2.Text
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            If Trim(m_sAllow3) <> Trim(txtAllow3.Text) Then
                field = "Authorized to Book3"
                OldValue = m_sAllow3
                NewValue = txtAllow3.Text
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            ' A non-numeric discount-days value is replaced with "0" in the textbox itself, so the
            ' form shows 0 afterwards.
            If Not IsNumeric(Trim(txtDiscountDays.Text)) Then
                txtDiscountDays.Text = "0"
            End If

            ' Discount days are compared as text, not as a number. For example, a saved "5" and an
            ' entered "05" differ, and this produces an entry.
            If Trim(m_sDiscountDays) <> Trim(txtDiscountDays.Text) Then
                field = "Discount Days"
                OldValue = m_sDiscountDays
                NewValue = txtDiscountDays.Text
                AddNewCLModDetail(field, OldValue, NewValue)

            End If

            If Trim(m_sComments) <> Trim(txtComments.Text) Then
                field = "Comments"
                OldValue = m_sComments
                NewValue = txtComments.Text
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            ' Replacing non-numeric text with "0" first means CDec below always receives text that
            ' IsNumeric accepted. The user sees the 0 in the field.
            If Not IsNumeric(Trim(txtCreditLimit.Text)) Then
                txtCreditLimit.Text = "0"
            End If

            ' The credit limit is compared as a Decimal, so "100.00" against a saved 100 counts as
            ' equal and records nothing. The old value is recorded as m_dCreditLimit.ToString.
            If m_dCreditLimit <> CDec(txtCreditLimit.Text) Then
                field = "Credit Limit"
                OldValue = m_dCreditLimit.ToString
                NewValue = txtCreditLimit.Text
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            If Not IsNumeric(Trim(txtDiscount.Text)) Then
                txtDiscount.Text = "0"
            End If

            If m_dDiscount <> CDec(txtDiscount.Text) Then
                field = "Discount"
                OldValue = m_dDiscount.ToString
                NewValue = txtDiscount.Text
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            ' The same replace-then-CDec pattern is used for the weekday and weekend override
            ' amounts.
            If Not IsNumeric(Trim(txtOverride.Text)) Then
                txtOverride.Text = "0"
            End If

            If m_dOverride <> CDec(txtOverride.Text) Then
                field = "WeekDay Override"
                OldValue = CStr(m_dOverride)
                NewValue = txtOverride.Text
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            If Not IsNumeric(Trim(txtWkendOverride.Text)) Then
                txtWkendOverride.Text = "0"
            End If

            If m_dWkendOverride <> CDec(txtWkendOverride.Text) Then
                field = "WeekEnd Override"
                OldValue = CStr(m_dWkendOverride)
                NewValue = txtWkendOverride.Text
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            ' Bill country, like country, is compared by the combo's visible name.
            If Trim(m_sBillCountry) <> Trim(cboBillCountry.Text) Then
                field = "Bill Country"
                OldValue = m_sBillCountry
                NewValue = cboBillCountry.Text
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            If Trim(m_sBillState) <> Trim(txtState1.Text) Then
                field = "Bill State"
                OldValue = m_sBillState
                NewValue = txtState1.Text
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            ' m_sMemberCodeID is compared with cboMember.Text, which is the Description shown for
            ' the chosen member code.
            If Trim(m_sMemberCodeID) <> Trim(cboMember.Text) Then
                field = "Member Code"
                OldValue = m_sMemberCodeID
                NewValue = cboMember.Text
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            ' Index 1 is YES in the list built by SetupComboBoxes. Only a change from not private
            ' to YES is recorded; a change from YES to NO adds no entry here.
            If cboPrivate.SelectedIndex = 1 And m_bPrivate = False Then
                field = "Private"
                OldValue = m_sMsg_No
                NewValue = m_sMsg_Yes
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            ' Status, tax exempt and terms are each compared by the combo's display word, such as
            ' ACTIVE or YES. The stored m_ value must hold the same text for an unchanged combo to
            ' match.
            If Trim(m_sStatus) <> Trim(cboStatus.Text) Then
                field = "Status"
                OldValue = m_sStatus
                NewValue = cboStatus.Text
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            If Trim(m_sTaxStatus) <> Trim(cboTaxExempt.Text) Then
                field = "Tax Exempt"
                OldValue = m_sTaxStatus
                NewValue = cboTaxExempt.Text
                AddNewCLModDetail(field, OldValue, NewValue)
            End If

            If Trim(m_sTerms) <> Trim(cboTerms.Text) Then
                field = "Terms"
                OldValue = m_sTerms
                NewValue = cboTerms.Text
                AddNewCLModDetail(field, OldValue, NewValue)
            End If
        End If
    End Sub
#End Region


End Class
