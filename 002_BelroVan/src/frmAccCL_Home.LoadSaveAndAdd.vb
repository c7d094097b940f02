' Case-insensitive text comparison (Option Compare Text) applies to every string test below, so
' "yes" and "YES" both match the Yes literal. The form's load handler translates the form, fills
' its combo boxes, starts it in browse mode and enables editing only for employees with the
' city-ledger accounting right. Save sends an add to AddNow and an edit to UpdateNow, depending on
' mblnAddNew. AddNow checks the entry controls in a fixed order, builds one new CityLedger row,
' writes it through Globals.SQLServer.UpdateDataset and records the new CLID in gCLID. When
' mblnDirectAdd is set, the form opens straight into add mode and closes with DialogResult.OK
' after a successful add.
Option Compare Text
Option Explicit On
Imports BelroVan.Business
Imports BelroVan.Business.Alert
Imports BelroVan.Business.ARCode
Imports BelroVan.Business.CityLedger
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business.Codes
Imports BelroVan.Business.ChartOfAcct
Imports BelroVan.Business.Reservation
Partial Public Class frmAccCL_Home
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Raises SelectSearchID with this form as sender; being Overridable, a derived form can change
    ''' how the event is raised.
    ''' </summary>
    Protected Overridable Sub SelectSearchRaiseEvent(ByVal e As SelectSearchIDEventArgs)
        RaiseEvent SelectSearchID(Me, e)
    End Sub

    ''' <summary>
    ''' Raises CatchCLID_Pay with this form as sender, in the same way as SelectSearchRaiseEvent.
    ''' </summary>
    Protected Overridable Sub CatchCLID_PayRaiseEvent(ByVal e As CatchCLID_PayEventArgs)
        RaiseEvent CatchCLID_Pay(Me, e)
    End Sub

    Private Sub frmAccCL_Home_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The wait cursor covers translation and combo loading, and is restored before CboDrop
        ' runs.
        Cursor = Cursors.WaitCursor
        Globals.Translate.TranslateForm(Me)

        ' mblnInitCombo stays True while LoadComboBoxes and CboDrop run and is cleared only after
        ' both, so code that checks it can tell set-up from user changes.
        mblnInitCombo = True
        Call LoadComboBoxes()

        Cursor = Cursors.Default
        Call CboDrop()
        mblnAddNew = False
        mblnInitCombo = False

        ' Browse mode: the account lookup combos are shown and the entry text boxes hidden; only
        ' Add New is offered until a mode change.
        cboAccNum.Visible = True
        cboAcc_ComName.Visible = True
        txtAccNum.Visible = False
        txtAcc_ComName.Visible = False

        btnAddNew.Visible = True
        btnDelete.Visible = False
        btnModify.Visible = False
        btnSave.Visible = False
        btnCancel.Visible = False
        btnModDet.Visible = False

        ' Each group box and the detail button take the logged-in employee's city-ledger
        ' accounting right; without it they stay disabled.
        GroupBox1.Enabled = Globals.VM_EmpLogIn.AccessACCOUNTING_CITYLEDGER
        GroupBox2.Enabled = Globals.VM_EmpLogIn.AccessACCOUNTING_CITYLEDGER
        GroupBox3.Enabled = Globals.VM_EmpLogIn.AccessACCOUNTING_CITYLEDGER
        GroupBox4.Enabled = Globals.VM_EmpLogIn.AccessACCOUNTING_CITYLEDGER
        GroupBox5.Enabled = Globals.VM_EmpLogIn.AccessACCOUNTING_CITYLEDGER
        GroupBox6.Enabled = Globals.VM_EmpLogIn.AccessACCOUNTING_CITYLEDGER
        GroupBox7.Enabled = Globals.VM_EmpLogIn.AccessACCOUNTING_CITYLEDGER
        btnModDet.Enabled = Globals.VM_EmpLogIn.AccessACCOUNTING_CITYLEDGER

        ' The tax number shows for isItalyOrMexico; the VAT number, document type and the two
        ' invoice buttons show only for isItalyLocal.
        lblTaxNumber.Visible = isItalyOrMexico
        txtTaxNumber.Visible = isItalyOrMexico
        lblVATNumber.Visible = isItalyLocal
        txtVATNumber.Visible = isItalyLocal
        lblDocType.Visible = isItalyLocal
        cboDocType.Visible = isItalyLocal

        btnDigitalInvoice.Visible = isItalyLocal
        btnInvoiceComm.Visible = isItalyLocal
        ' Runs after all set-up so add mode starts from a fully loaded form; the handler is called
        ' with Nothing for sender and arguments.
        If mblnDirectAdd = True Then btnAddNew_Click(Nothing, Nothing)
    End Sub

    Private Sub btnSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSave.Click
        ' A failed add or update leaves the form as it is, so the user can correct the focused
        ' field and save again.
        If mblnAddNew = True Then
            If AddNow() = True Then
                ' A direct add returns OK to the caller and closes; otherwise Cancel's handler
                ' returns the form to browse mode.
                If mblnDirectAdd = True Then
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                Else
                    btnCancel_Click(eventSender, eventArgs)
                End If
            End If
        Else
            If UpdateNow() = True Then
                btnCancel_Click(eventSender, eventArgs)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Calls UpdateNow and ignores whether it succeeded.
    ''' </summary>
    Protected Sub OnClosing(ByVal e As EventArgs)
        Call UpdateNow()
    End Sub

    ''' <summary>
    ''' Returns True only when every check passes and the row is written; any thrown exception, from
    ''' a check or a failed conversion, is caught below, shown, and turns the result to False
    ''' without adding the row.
    ''' </summary>
    Private Function AddNow() As Boolean
        Dim drCL As DataRow

        Try
            AddNow = True
            ' A fresh dataset on each call means a failed attempt leaves no half-filled row behind
            ' for the next try.
            mdsCL4New = CityLedger.dsCitLed4New()
            drCL = mdsCL4New.Tables("CityLedger").NewRow()

            'CL A/C Number
            If txtAccNum.Text = vbNullString Then
                txtAccNum.Focus()
                ' Focus moves before the throw, so after the message box the cursor sits in the
                ' field to fix.
                Throw New Exception(m_sMsg_0x3f2bcd65_Please_Enter_the_Account_Numbe)
            End If

            ' The duplicate check runs before any field is written to the row.
            If CityLedger.IsDupCLAcct(txtAccNum.Text, -1) Then
                txtAccNum.Focus()
                Throw New Exception(m_sMsg_0x3b3c556f_Account_Number_is_already_used)
            End If
            drCL.Item("CLAcct") = txtAccNum.Text

            'Company Name
            If txtAcc_ComName.Text = vbNullString Then
                txtAcc_ComName.Focus()
                Throw New Exception(m_sMsg_0x693ca41a_Please_Enter_the_Company_Name)
            End If
            drCL.Item("Company") = txtAcc_ComName.Text

            'Company Address 1
            If txtAdd1_ComAdd.Text = vbNullString Then
                txtAdd1_ComAdd.Focus()
                Throw New Exception(m_sMsg_0x64eb3457_Please_Enter_the_Address_1)
            End If
            drCL.Item("Addr1") = txtAdd1_ComAdd.Text
            If txtAdd2_ComAdd.Text <> vbNullString Then
                drCL.Item("Addr2") = txtAdd2_ComAdd.Text
            End If
            If txtCity_ComAdd.Text <> vbNullString Then
                drCL.Item("City") = txtCity_ComAdd.Text
            End If
            If Trim(txtState.Text) <> vbNullString Then
                drCL.Item("State") = Trim(txtState.Text)
            End If
            If cboCountry_CoAdd.Text <> vbNullString Then
                drCL.Item("CountryID") = cboCountry_CoAdd.SelectedValue
            End If
            ' Zip is always stored, even as an empty string, whereas a blank billing zip below is
            ' stored as DBNull.
            drCL.Item("Zip") = txtZip_ComAdd.Text

            'Bill Address 1
            If txtAdd1_BilAdd.Text = vbNullString Then
                ' Blank billing address fields are stored as DBNull rather than empty strings.
                drCL.Item("BillAddr1") = DBNull.Value
            Else
                drCL.Item("BillAddr1") = txtAdd1_BilAdd.Text
            End If
            If txtAdd2_BilAdd.Text = vbNullString Then
                drCL.Item("BillAddr2") = DBNull.Value
            Else
                drCL.Item("BillAddr2") = txtAdd2_BilAdd.Text
            End If
            If txtCity_BilAdd.Text = vbNullString Then
                drCL.Item("BillCity") = DBNull.Value
            Else
                drCL.Item("BillCity") = txtCity_BilAdd.Text
            End If
            If (Trim(txtState1.Text) = vbNullString) Then
                drCL.Item("BillState") = DBNull.Value
            Else
                drCL.Item("BillState") = Trim(txtState1.Text)
            End If

            ' The billing country is stored from SelectedValue only when the combo shows text.
            If cboCountry_BilAdd.Text <> vbNullString Then
                drCL.Item("BillCountryID") = cboCountry_BilAdd.SelectedValue
            End If
            If txtZip_BilAdd.Text = vbNullString Then
                drCL.Item("BillZip") = DBNull.Value
            Else
                drCL.Item("BillZip") = txtZip_BilAdd.Text
            End If

            'Contact: First and Last Name
            If txtFName_ConInf.Text <> vbNullString Then
                drCL.Item("ContactFName") = txtFName_ConInf.Text
            End If
            If txtLName_ConInf.Text <> vbNullString Then
                drCL.Item("ContactLName") = txtLName_ConInf.Text
            End If

            'Contacts: Credit terms cbo
            If cboAcc_Terms.Text = vbNullString Then
                cboAcc_Terms.Focus()
                Throw New Exception(m_sMsg_0x6fc81b91_Select_the_TERMS_Option)
            End If
            drCL.Item("TermTypeID") = cboAcc_Terms.SelectedValue
            'Term Discount 
            If txtDiscount_CreInf.Text = vbNullString Then
                drCL.Item("NetDiscount") = 0
            Else
                ' CDec throws on non-numeric text such as "abc"; the catch shows the conversion
                ' message and nothing is saved.
                drCL.Item("NetDiscount") = CDec(txtDiscount_CreInf.Text)
            End If

            'Term Days
            If txtDays_CreInf.Text = vbNullString Then
                drCL.Item("DiscWithinDays") = 0
            Else
                drCL.Item("DiscWithinDays") = CInt(txtDays_CreInf.Text)
            End If

            'Credit Limit
            If txtCreLim_CreInf.Text = vbNullString Then
                drCL.Item("CreditLimit") = 0
            Else
                drCL.Item("CreditLimit") = CDec(txtCreLim_CreInf.Text)
            End If

            'Auxiliary
            'Member
            If cboAcc_MemCode.SelectedValue IsNot Nothing Then
                drCL.Item("MemberCodeID") = cboAcc_MemCode.SelectedValue
            Else
                drCL.Item("MemberCodeID") = 0
            End If

            'Contact: Country Code    TELEPHONE, MOBILE, FAX
            If txtCountry_ConInf.Text <> vbNullString Then
                drCL.Item("CountryCode") = txtCountry_ConInf.Text
            End If
            'Area Code
            If txtArea_ConInf.Text <> vbNullString Then
                drCL.Item("AreaCode") = txtArea_ConInf.Text
            End If
            'Phone Number
            If txtTel_ConInf.Text = vbNullString Then
                txtTel_ConInf.Focus()
                Throw New Exception(m_sMsg_0x122cd9f7_Please_enter_a_Contact_Telephon)
            Else
                ' The phone text passes through Utility.OnlyNumeric and is cut to iTelephonePart2
                ' + iTelephonePart3 characters; with parts of 3 and 4, at most 7 characters are
                ' kept.
                drCL.Item("Telephone") = Strings.Left(Utility.OnlyNumeric(txtTel_ConInf.Text), Globals.VM_App.iTelephonePart2 + Globals.VM_App.iTelephonePart3)
            End If
            'Phone Extension
            If txtPhoExt_ConInf.Text <> vbNullString Then
                drCL.Item("TelExt") = txtPhoExt_ConInf.Text
            End If
            'Fax Area Code
            If txtFaxArea_ConInf.Text <> vbNullString Then
                drCL.Item("FaxAreaCode") = txtFaxArea_ConInf.Text
            End If
            'Fax Number
            If Len(Trim(txtFax_ConInf.Text)) > 1 Then
                drCL.Item("Fax") = Strings.Left(Utility.OnlyNumeric(txtFax_ConInf.Text), Globals.VM_App.iTelephonePart2 + Globals.VM_App.iTelephonePart3)
            End If
            'Fax Extension
            If txtFaxExt_ConInf.Text <> vbNullString Then
                drCL.Item("FaxExt") = txtFaxExt_ConInf.Text
            End If
            'Contact: EMail
            If txtEmail_ConInf.Text <> vbNullString Then
                drCL.Item("Email") = txtEmail_ConInf.Text
            End If

            'Bill all into 1
            If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                RadioButton1.Focus()
                Throw New Exception(m_sMsg_0x4431f081_Select_Allow_to_Bill_Option)
            ElseIf RadioButton1.Checked = True Then
                drCL.Item("BillAll") = 1
            Else
                drCL.Item("BillAll") = 0
            End If

            'Rate override option
            If cboAcc_RatOve.Text = vbNullString Then
                cboAcc_RatOve.Focus()
                Throw New Exception(m_sMsg_0x45e8092e_Select_the_RATE_OVERRIDE_Option)
            ElseIf cboAcc_RatOve.Text = m_sMsg_0x00005f23_Yes Then
                ' OrElse stops at a blank or non-numeric rate, so CDec only runs on numeric text;
                ' both rates must be non-zero when override is Yes.
                If txtOveRatWkDay.Text = vbNullString OrElse Not IsNumeric(txtOveRatWkDay.Text) OrElse CDec(txtOveRatWkDay.Text) = 0 Then
                    txtOveRatWkDay.Focus()
                    Throw New Exception(m_sMsg_0x07b27e56_Must_enter_Override_Rate)
                End If
                If txtOveRatWkEnd.Text = vbNullString OrElse Not IsNumeric(txtOveRatWkEnd.Text) OrElse CDec(txtOveRatWkEnd.Text) = 0 Then
                    txtOveRatWkEnd.Focus()
                    Throw New Exception(m_sMsg_0x07b27e56_Must_enter_Override_Rate)
                End If
                drCL.Item("AllowOverRide") = 1
            Else
                drCL.Item("AllowOverRide") = 0
            End If

            'Override rates: weekend and weekday
            If txtOveRatWkEnd.Text = vbNullString Then
                drCL.Item("OverrideRateWkEnd") = 0
            Else
                drCL.Item("OverrideRateWkEnd") = CDec(txtOveRatWkEnd.Text)
            End If

            If txtOveRatWkDay.Text = vbNullString Then
                drCL.Item("OverrideRateWkday") = 0
            Else
                drCL.Item("OverrideRateWkday") = CDec(txtOveRatWkDay.Text)
            End If

            'Rate Private
            If cboAcc_RatPri.Text = vbNullString Then
                cboAcc_RatPri.Focus()
                Throw New Exception(m_sMsg_0x766518d8_Select_the_RATE_PRIVATE_Option)
            ElseIf cboAcc_RatPri.Text = m_sMsg_0x00005f23_Yes Then
                drCL.Item("RatePrivate") = 1
            Else
                drCL.Item("RatePrivate") = 0
            End If

            'Tax Status
            drCL.Item("TaxStatus") = miTaxStatus
            drCL.Item("ExemptFixedFee") = miExemptFixedFee
            drCL.Item("ExemptFlatTax") = miExemptFlatTax
            drCL.Item("RevTaxExemptCodeID") = mRevTaxExemptCode
            drCL.Item("SalesTaxExemptCodeID") = mSalesTaxExemptCode

            If cboEMailInvoices.Text = m_sMsg_0x00005f23_Yes Then
                drCL.Item("EMailInvoices") = 1
            Else
                drCL.Item("EMailInvoices") = 0
            End If

            If cboAcc_Status.Text = vbNullString Then
                cboAcc_Status.Focus()
                Throw New Exception(m_sMsg_0x97c8023b_Select_the_STATUS_Option_in_Bil)
            ElseIf cboAcc_Status.Text = m_sMsg_0x04742e05_Active Then
                drCL.Item("StatusActive") = 1
            Else
                drCL.Item("StatusActive") = 0
            End If

            'Comments
            If txtAllowtoBk1.Text <> vbNullString Then
                drCL.Item("AllowedtoBook1") = txtAllowtoBk1.Text
            End If
            If txtAllowToBk2.Text <> vbNullString Then
                drCL.Item("AllowedtoBook2") = txtAllowToBk2.Text
            End If
            If txtAllowToBk3.Text <> vbNullString Then
                drCL.Item("AllowedtoBook3") = txtAllowToBk3.Text
            End If
            If txtComments.Text <> vbNullString Then
                drCL.Item("Remarks") = txtComments.Text
            End If

            If txtTaxNumber.Text <> vbNullString Then
                drCL.Item("TaxNumber") = txtTaxNumber.Text
            End If
            If txtVATNumber.Text <> vbNullString Then
                drCL.Item("VATNumber") = txtVATNumber.Text
            End If

            drCL.Item("SplitPayment") = chkSplitPayment.Checked

            If cboDocType.Text <> vbNullString Then
                drCL.Item("DocType") = cboDocType.Text
            End If

            ' A language value of zero or less stores DBNull.
            If cboAcc_Language.SelectedValue <= 0 Then
                drCL.Item("CLLanguage") = DBNull.Value
            Else
                drCL.Item("CLLanguage") = cboAcc_Language.SelectedValue
            End If
            drCL.Item("EndOfMonth") = cboxEndMonth.Checked
            drCL.Item("SplitPayment") = chkSplitPayment.Checked

            ' CInt turns a Nothing SelectedValue into 0, so an unselected phone type is saved as
            ' 0.
            drCL.Item("PhoneTypeID1") = CInt(cboPhoneType1.SelectedValue)
            drCL.Item("PhoneTypeID2") = CInt(cboPhoneType2.SelectedValue)

            ' The row joins the table only after every check has passed.
            mdsCL4New.Tables("CityLedger").Rows.Add(drCL)

            ' CLID is read from the row after UpdateDataset and AcceptChanges, so gCLID holds
            ' whatever key the update left in the row.
            Call Globals.SQLServer.UpdateDataset(mdsCL4New, "CityLedger")
            mdsCL4New.AcceptChanges()
            gCLID = CInt(drCL("CLID"))

            ' Clearing the add flag makes the next Save go through UpdateNow.
            mblnAddNew = False

        Catch ex As Exception
            ' The caller sees False and keeps the form in add mode; the message box shows the
            ' check or conversion error.
            AddNow = False
            MsgBox(ex.Message)
        End Try
    End Function

End Class
