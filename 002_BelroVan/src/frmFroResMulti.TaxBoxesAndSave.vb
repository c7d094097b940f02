' Saves a multi-purpose reservation dialog and keeps its tax Yes/No checkboxes paired.
' cmdSave_Click branches on miMode and does one of several jobs: it builds a tax-exemption bit
' mask, stores special requests and sends an alert, saves a reason for stay, creates or edits a
' travel agent or a sales source code, or marks messages read. Validation fails by throwing an
' exception whose text is a message constant. The one Catch shows that message and sets
' DialogResult to None, so a modal form stays open. Option Compare Text makes string tests such as
' cmdSave.Tag = "SAVE" ignore case, and Option Strict Off allows the late-bound SelectedValue
' comparisons below.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business

Partial Public Class frmFroResMulti
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills cboCountry from the Country table through Utility.BuildComboArray and preselects the
    ''' property's country. The TAList and SourceCodeProfile saves read cboCountry.SelectedValue, so
    ''' this must run before them.
    ''' </summary>
    Private Sub PopulateStateCountryComboBox()
        arrCountry = Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)

        With cboCountry
            ' A blank entry with ID 0 is added at index 0 before binding. SourceCodeProfile stores
            ' DBNull for any value not above 0, while TAList writes the selected value as it
            ' stands.
            arrCountry.Insert(0, New ComboArray("", 0))
            .DataSource = arrCountry
            .ValueMember = "ID"
            .DisplayMember = "Description"
            ' A DBNull property country becomes -1, so no entry is selected unless one has ID -1.
            ' IIf evaluates both of its arguments, so GetPropertyInfo is called twice even when
            ' the value is DBNull.
            .SelectedValue = IIf(Business.Management.GetPropertyInfo().Tables(0).Rows(0)("Country") Is DBNull.Value, -1, Business.Management.GetPropertyInfo().Tables(0).Rows(0)("Country"))
        End With

        ' AddHandler adds a new subscription on every call, so calling this method twice would run
        ' Utility.ComboKeyDown twice per key press.
        AddHandler cboCountry.KeyDown, AddressOf Utility.ComboKeyDown

    End Sub

    ''' <summary>
    ''' Each Yes/No pair mirrors itself: checking one box unchecks its partner, and unchecking one
    ''' checks it, so exactly one box of the pair stays checked. Example: the user checks chkTax1No
    ''' while chkTax1Yes is checked. This handler clears Yes, whose handler then sets No to True; No
    ''' is already True, so no further event fires and the loop ends after one bounce.
    ''' </summary>
    Private Sub chkTax1No_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTax1No.CheckedChanged
        If chkTax1No.Checked = True Then
            chkTax1Yes.Checked = False
        Else
            chkTax1Yes.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The mirror handler for pair 1; whichever box the user clicks, both handlers run once.
    ''' </summary>
    Private Sub chkTax1Yes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTax1Yes.CheckedChanged
        If chkTax1Yes.Checked = True Then
            chkTax1No.Checked = False
        Else
            chkTax1No.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Pair 2 follows the same mirror rule; the Save code reads only the No box of each pair.
    ''' </summary>
    Private Sub chkTax2Yes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTax2Yes.CheckedChanged
        If chkTax2Yes.Checked = True Then
            chkTax2No.Checked = False
        Else
            chkTax2No.Checked = True
        End If
    End Sub

    Private Sub chkTax2No_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTax2No.CheckedChanged
        If chkTax2No.Checked = True Then
            chkTax2Yes.Checked = False
        Else
            chkTax2Yes.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Pair 3 follows the same mirror rule; its No box supplies bit 4 of the tax mask.
    ''' </summary>
    Private Sub chkTax3Yes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTax3Yes.CheckedChanged
        If chkTax3Yes.Checked = True Then
            chkTax3No.Checked = False
        Else
            chkTax3No.Checked = True
        End If
    End Sub

    Private Sub chkTax3No_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTax3No.CheckedChanged
        If chkTax3No.Checked = True Then
            chkTax3Yes.Checked = False
        Else
            chkTax3Yes.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Pair 4 follows the same mirror rule; its No box supplies bit 8 of the tax mask.
    ''' </summary>
    Private Sub chkTax4Yes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTax4Yes.CheckedChanged
        If chkTax4Yes.Checked = True Then
            chkTax4No.Checked = False
        Else
            chkTax4No.Checked = True
        End If
    End Sub

    Private Sub chkTax4No_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTax4No.CheckedChanged
        If chkTax4No.Checked = True Then
            chkTax4Yes.Checked = False
        Else
            chkTax4Yes.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Pair 5 follows the same mirror rule; its No box supplies bit 16 of the tax mask.
    ''' </summary>
    Private Sub chkTax5Yes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTax5Yes.CheckedChanged
        If chkTax5Yes.Checked = True Then
            chkTax5No.Checked = False
        Else
            chkTax5No.Checked = True
        End If
    End Sub

    Private Sub chkTax5No_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTax5No.CheckedChanged
        If chkTax5No.Checked = True Then
            chkTax5Yes.Checked = False
        Else
            chkTax5Yes.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' In RateDetail mode Cancel still reports OK to a caller using ShowDialog. Other modes close
    ''' without changing DialogResult.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        If miMode = FormMode.RateDetail Then
            Me.DialogResult = DialogResult.OK
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Appends one audit row to the modification log of reservation gResID. It loads the current
    ''' log table, adds a row stamped with Utility.ServerTimeStamp and the logged-in employee's ID,
    ''' and writes the table back. Old and new values are stored exactly as the strings passed in.
    ''' </summary>
    Private Sub AddNewModDetailRow(ByVal sFieldAction As String, ByVal sOldValue As String, ByVal sNewValue As String)
        Dim objTabl As DataTable
        Dim objRow As DataRow

        ' Building the row from the fetched table gives it that table's columns, so the column
        ' names set below must exist in the log table.
        objTabl = Reservation.GetResModLog(gResID)

        objRow = objTabl.NewRow()
        objRow.Item("ModDate") = Utility.ServerTimeStamp
        objRow.Item("ResID") = gResID
        objRow.Item("FieldName") = sFieldAction
        objRow.Item("OldValue") = sOldValue
        objRow.Item("NewValue") = sNewValue
        objRow.Item("ModByID") = VM_EmpLogIn.EmployeeID
        objTabl.Rows.Add(objRow)

        SQLServer.UpdateByDataTable(objTabl, "")

    End Sub

    ''' <summary>
    ''' Runs the save for the current miMode. Every validation failure and every conversion or
    ''' database error thrown inside the Select reaches the Catch at the end. There the user sees
    ''' the message and DialogResult is cleared, so writes that finished before the failure stay
    ''' done.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim intResID As Integer
        Dim objRow As DataRow

        Try
            Select Case miMode
                Case FormMode.RevenueTax
                    'chkTax1Yes, chkTax2yes, chkTax3Yes, chtTax4yes, chkTax5Yes
                    miTaxStatus = 0
                    ' The mask starts at 0, and each checked No box ORs in one bit: tax 1 gives 1,
                    ' tax 2 gives 2, tax 3 gives 4, tax 4 gives 8 and tax 5 gives 16. Example: No
                    ' on taxes 2 and 4 gives 2 Or 8 = 10, and No on all five gives 31.
                    If chkTax1No.Checked = True Then
                        miTaxStatus = miTaxStatus Or 1
                    End If

                    If chkTax2No.Checked = True Then
                        miTaxStatus = miTaxStatus Or 2
                    End If

                    If chkTax3No.Checked = True Then
                        miTaxStatus = miTaxStatus Or 4
                    End If

                    If chkTax4No.Checked = True Then
                        miTaxStatus = miTaxStatus Or 8
                    End If

                    If chkTax5No.Checked = True Then
                        miTaxStatus = miTaxStatus Or 16
                    End If

                    ' Taxes 6 and 7 are kept outside the mask, as separate flags that are 1 when
                    ' their No box is checked and 0 otherwise.
                    If chkTax6No.Checked = True Then
                        miTaxStatus6 = 1
                    Else
                        miTaxStatus6 = 0
                    End If

                    If chkTax7No.Checked = True Then
                        miTaxStatus7 = 1
                    Else
                        miTaxStatus7 = 0
                    End If

                    ' The reason and the two exemption codes are copied before the check below, so
                    ' the form fields hold them even if that check throws. CInt turns a Nothing
                    ' SelectedValue into 0.
                    m_sExemptTaxReason = txtTaxExemptReason.Text
                    mSalesTaxExemptCode = CInt(cboSalesExemption.SelectedValue)
                    mRevTaxExemptCode = CInt(cboRevenueExemption.SelectedValue)
                    ' A reason is required only when at least one of the seven taxes is marked No
                    ' and the reason box is visible. A hidden box lets an empty reason through.
                    ' This branch writes nothing to the database; its results stay in the form
                    ' fields.
                    If chkTax1No.Checked = True OrElse chkTax2No.Checked = True OrElse chkTax3No.Checked = True OrElse chkTax4No.Checked = True OrElse chkTax5No.Checked = True OrElse chkTax6No.Checked = True OrElse chkTax7No.Checked = True Then
                        If txtTaxExemptReason.Text = "" AndAlso txtTaxExemptReason.Visible Then
                            txtTaxExemptReason.Focus()
                            Throw New Exception(m_sMsg_0xe4f9901c_Please_enter_the_Exempt_Reason)
                        End If
                    End If


                Case FormMode.SpecialReqRes
                    ' New text adds a fresh SpecialRequest row. Without new text, pending edits in
                    ' mdsTemp are saved only when mbIsDirty is set. ResID uses mintResID when it
                    ' is positive and falls back to gResID otherwise.
                    If txtSpRsRq.TextLength > 0 Then
                        objRow = mdsTemp.Tables("SpecialRequest").NewRow
                        If mintResID > 0 Then
                            objRow.Item("ResID") = mintResID
                        Else
                            objRow.Item("ResID") = gResID
                        End If
                        ' The ID is kept only for the alert text built below.
                        intResID = CInt(objRow.Item("ResID"))
                        objRow.Item("RequestStatus") = 1
                        objRow.Item("Request") = txtSpRsRq.Text
                        ' CDate throws on a date text it cannot parse, and the outer Catch shows
                        ' that error before any row is added.
                        objRow.Item("RequestDate") = CDate(cboSpRsRqDate.Text)
                        objRow.Item("RequestedByDate") = Utility.ServerTimeStamp
                        objRow.Item("RequestedByID") = VM_EmpLogIn.EmployeeID
                        objRow.Item("FilledDate") = DBNull.Value
                        objRow.Item("FilledByID") = DBNull.Value
                        ' A department of 0 is stored as 1. Example: a blank selection saves
                        ' DeptID 1, while department 5 saves 5.
                        objRow.Item("DeptID") = IIf(cboSpRsRqDept.SelectedValue = 0, 1, cboSpRsRqDept.SelectedValue)
                        mdsTemp.Tables("SpecialRequest").Rows.Add(objRow)
                        Reservation.UpdateResSpecialRequest(mdsTemp)

                    ElseIf mbIsDirty Then
                        Reservation.UpdateResSpecialRequest(mdsTemp)
                        If mintResID > 0 Then
                            intResID = mintResID
                        Else
                            intResID = CInt(gResID)
                        End If
                    End If
                    ' Save is hidden once the write has run, so the button cannot add the same
                    ' request again from this form.
                    cmdSave.Visible = False

                    'Send Msg
                    Try
                        Dim msg As String

                        ' The alert goes out under the same condition as the save. Department 4
                        ' maps to SpecialRequestMA, 5 to SpecialRequestMAID, and every other
                        ' value, including 0 and 1, to SpecialRequestFO. The empty Catch means a
                        ' failed message is neither reported nor allowed to undo the saved
                        ' request.
                        If txtSpRsRq.TextLength > 0 OrElse mbIsDirty Then
                            Dim intAlertOption As NightAudit.NAAlert
                            Select Case cboSpRsRqDept.SelectedValue
                                Case 4
                                    intAlertOption = NightAudit.NAAlert.SpecialRequestMA
                                Case 5
                                    intAlertOption = NightAudit.NAAlert.SpecialRequestMAID
                                Case Else
                                    intAlertOption = NightAudit.NAAlert.SpecialRequestFO
                            End Select
                            msg = "Res " & intResID.ToString & " has a new Special Request"
                            NightAudit.SendSMSMessageForAlert(msg, intAlertOption, True)
                        End If
                    Catch ex As Exception

                    End Try

                ' Group requests use the same row layout but key the row by GroupID from
                ' miGroupAllocationID and take the department from cboDEP.
                Case FormMode.SpecialReqGroup
                    If txtRequest.TextLength > 0 Then
                        objRow = mdsTemp.Tables("SpecialRequest").NewRow
                        If miMode = FormMode.SpecialReqRes Then
                            If mintResID > 0 Then
                                objRow.Item("ResID") = mintResID
                            Else
                                objRow.Item("ResID") = gResID
                            End If
                            intResID = CInt(objRow.Item("ResID"))
                        End If

                        ' The group ID is copied into intResID so the alert text below reads
                        ' "Group" followed by that number.
                        If miMode = FormMode.SpecialReqGroup Then
                            objRow.Item("GroupID") = miGroupAllocationID
                            intResID = CInt(objRow.Item("GroupID"))
                        End If
                        objRow.Item("RequestStatus") = 1
                        objRow.Item("Request") = txtRequest.Text
                        objRow.Item("RequestDate") = CDate(cboRequestDate.Text)
                        objRow.Item("RequestedByDate") = Utility.ServerTimeStamp
                        objRow.Item("RequestedByID") = VM_EmpLogIn.EmployeeID
                        objRow.Item("FilledDate") = DBNull.Value
                        objRow.Item("FilledByID") = DBNull.Value
                        ' A department of 0 is stored as 1 here too.
                        objRow.Item("DeptID") = IIf(cboDEP.SelectedValue = 0, 1, cboDEP.SelectedValue)
                        mdsTemp.Tables("SpecialRequest").Rows.Add(objRow)
                        Reservation.UpdateResSpecialRequest(mdsTemp)
                    ElseIf mbIsDirty Then
                        Reservation.UpdateResSpecialRequest(mdsTemp)
                    End If

                    ' Save is hidden after a group save for the same reason as in the reservation
                    ' branch.
                    cmdSave.Visible = False

                    'Send Msg
                    Try
                        Dim msg As String

                        ' Uses the same department-to-alert mapping, read from cboDEP, and the
                        ' same silent Catch.
                        If txtRequest.TextLength > 0 OrElse mbIsDirty Then
                            Dim intAlertOption As NightAudit.NAAlert
                            Select Case cboDEP.SelectedValue
                                Case 4
                                    intAlertOption = NightAudit.NAAlert.SpecialRequestMA
                                Case 5
                                    intAlertOption = NightAudit.NAAlert.SpecialRequestMAID
                                Case Else
                                    intAlertOption = NightAudit.NAAlert.SpecialRequestFO
                            End Select
                            msg = "Group " & intResID.ToString & " has a new Special Request"
                            NightAudit.SendSMSMessageForAlert(msg, intAlertOption, True)
                        End If
                    Catch ex As Exception

                    End Try

                ' The reason is cut to its first 100 characters. The first save adds a row stamped
                ' with Utility.AccountingTimeStamp and the employee's ID. Later saves overwrite
                ' only the Reason of the first row and keep its entered date and employee. Empty
                ' text saves nothing, so clearing the box leaves a stored reason in place.
                Case FormMode.ReasonForStayRes, FormMode.ReasonForStayGroup
                    If txtRequest.TextLength > 0 Then
                        If mdsTemp.Tables("ResReasonForStay").Rows.Count = 0 Then
                            Dim newRow As DataRow = mdsTemp.Tables("ResReasonForStay").NewRow
                            newRow("EnteredDate") = Utility.AccountingTimeStamp
                            newRow("ResID") = gResID
                            newRow("Reason") = Strings.Left(txtRequest.Text, 100)
                            newRow("EnteredByID") = VM_EmpLogIn.EmployeeID
                            mdsTemp.Tables("ResReasonForStay").Rows.Add(newRow)
                            Reservation.UpdateDataSet(mdsTemp, "ResReasonForStay")
                        Else
                            mdsTemp.Tables("ResReasonForStay").Rows(0).Item("Reason") = Strings.Left(txtRequest.Text, 100)
                        End If
                        Reservation.UpdateDataSet(mdsTemp, "ResReasonForStay")
                    End If


                ' Checks run in order: agency name, address, telephone, type, then commission. The
                ' first failure focuses its control and throws, so the user fixes one field at a
                ' time.
                Case FormMode.TAList
                    If txtCompany.Text = "" Then
                        txtCompany.Focus()
                        Throw New Exception(m_sMsg_0x7ca297c0_Please_enter_Agency_Name)
                    End If

                    If txtAdd1.Text = "" Then
                        txtAdd1.Focus()
                        Throw New Exception(m_sMsg_0x1045ba55_Please_enter_Address)
                    End If

                    If txtTelephone.Text = "" Then
                        txtTelephone.Focus()
                        Throw New Exception(m_sMsg_0x215e5bda_Please_enter_Telephone_Number)
                    End If

                    ' The comparison is late-bound on SelectedValue, so the blank entry and any
                    ' other value of 0 or below are rejected.
                    If cboTAType.SelectedValue <= 0 Then
                        cboTAType.Focus()
                        Throw New Exception(m_sMsg_0x7a66f930_Please_select_Travel_Agent_Type)
                    End If

                    ' Type 2 replaces whatever commission was typed with 0 before the numeric
                    ' check.
                    If cboTAType.SelectedValue = 2 Then
                        txtComm.Text = 0
                    End If

                    If IsNumeric(txtComm.Text) = False Then
                        txtComm.Focus()
                        Throw New Exception(m_sMsg_0x7ad9c83e_Please_enter_valid_Commission_a)
                    End If

                    ' A Tag of "SAVE" means a new agent: the IATA number is required and must not
                    ' already exist, and it is cut to 15 characters. Otherwise the row is loaded
                    ' through mstrSQL, which must return the agent being edited, because an empty
                    ' result makes Rows(0) throw.
                    If cmdSave.Tag = "SAVE" Then
                        If txtCode.Text = "" Then
                            txtCode.Focus()
                            Throw New Exception(m_sMsg_0x11120174_Please_enter_the_IATA_Number)
                        End If

                        If Reservation.IATAExists(txtCode.Text) Then
                            txtCode.Focus()
                            Throw New Exception(m_sMsg_0x31c98d4a_IATA_Number_already_exists)
                        End If

                        mdsTemp = Reservation.GetNewTravelAgent()
                        objRow = mdsTemp.Tables("TravelAgent").NewRow
                        objRow.Item("IATA") = Strings.Left(txtCode.Text, 15)
                    Else
                        mdt = Reservation.ResSQLReturnDT(mstrSQL, "TravelAgent")
                        objRow = mdt.Rows(0)
                    End If

                    objRow.Item("AgencyName") = txtCompany.Text
                    objRow.Item("Addr1") = txtAdd1.Text
                    objRow.Item("Addr2") = txtAdd2.Text
                    objRow.Item("City") = txtCity.Text
                    objRow.Item("State") = txtState.Text
                    objRow.Item("CountryID") = cboCountry.SelectedValue
                    objRow.Item("Zip") = txtZip.Text
                    objRow.Item("ContactFName") = txtContactFName.Text
                    objRow.Item("ContactLName") = txtContactLName.Text
                    objRow.Item("CountryCode") = txtCountryCode.Text
                    objRow.Item("AreaCode") = txtAreaCode.Text
                    ' The phone number is cut to iTelephonePart2 + iTelephonePart3 characters of
                    ' what Utility.OnlyNumeric returns. Example: with parts of 3 and 4, a
                    ' 10-character result keeps its first 7 characters. Fax below follows the same
                    ' rule.
                    objRow.Item("Telephone") = Strings.Left(Utility.OnlyNumeric(txtTelephone.Text), Globals.VM_App.iTelephonePart2 + Globals.VM_App.iTelephonePart3)
                    objRow.Item("TelExt") = txtTelExt.Text
                    objRow.Item("FaxAreaCode") = txtFAreaCode.Text
                    objRow.Item("Fax") = Strings.Left(Utility.OnlyNumeric(txtFax.Text), Globals.VM_App.iTelephonePart2 + Globals.VM_App.iTelephonePart3)
                    objRow.Item("FaxExt") = txtFaxExt.Text
                    objRow.Item("Email") = txtEmail.Text

                    ' A source selection of 0 stores DBNull instead of an ID.
                    If cboTASource.SelectedValue = 0 Then
                        objRow.Item("TASourceCodeID") = DBNull.Value
                    Else
                        objRow.Item("TASourceCodeID") = cboTASource.SelectedValue
                    End If

                    objRow.Item("FedID") = Strings.Left(txtFedID.Text, 20)
                    ' Tax and VAT numbers that are blank or only whitespace are stored as DBNull,
                    ' not as empty strings.
                    objRow.Item("TaxNumber") = IIf(Not IsNothing(txtTaxNumber.Text) AndAlso Not String.IsNullOrWhiteSpace(txtTaxNumber.Text), txtTaxNumber.Text, DBNull.Value)
                    objRow.Item("VATNumber") = IIf(Not IsNothing(txtVatNumber.Text) AndAlso Not String.IsNullOrWhiteSpace(txtVatNumber.Text), txtVatNumber.Text, DBNull.Value)
                    objRow.Item("Form1099") = opt1099Y.Checked
                    ' CDec runs after the IsNumeric check above, or after the type-2 reset to 0.
                    objRow.Item("Commission") = CDec(txtComm.Text)
                    objRow.Item("EnableTAIncentive") = optIncentiveY.Checked
                    objRow.Item("TravelAgentTypeID") = cboTAType.SelectedValue
                    objRow.Item("Remarks") = txtRemarksTA.Text

                    ' A new agent's row is added and written. TravelAgentID is then read back from
                    ' that row, so the key must be filled in by the update. An edit takes the ID
                    ' from the cboIATA selection instead.
                    If cmdSave.Tag = "SAVE" Then
                        mdsTemp.Tables("TravelAgent").Rows.Add(objRow)
                        Reservation.UpdateDataSet(mdsTemp, "TravelAgent")
                        mintTravelAgentID = CInt(objRow.Item("TravelAgentID"))
                    Else
                        mintTravelAgentID = CInt(cboIATA.SelectedValue)
                        Reservation.UpdateDataTable(mdt)
                    End If

                    ' The OK result, blnTASaved and mintTravelAgentID together tell the caller
                    ' which agent was saved.
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK

                    blnTASaved = True


                ' blnNew chooses between inserting a row and editing one, and blnProceed skips the
                ' write entirely. Only a Tag of "SAVE" can insert; any other Tag edits the row
                ' returned by mstrSQL.
                Case FormMode.SourceCodeProfile
                    Dim objRow1 As DataRow
                    Dim blnNew As Boolean = True
                    Dim blnProceed As Boolean = True

                    If cmdSave.Tag = "SAVE" Then
                        If txtCode.Text = "" Then
                            txtCode.Focus()
                            Throw New Exception(m_sMsg_0x21af81e1_Please_enter_the_Company_Code)
                        End If

                        If txtCompany.Text = "" Then
                            txtCompany.Focus()
                            Throw New Exception(m_sMsg_0x21af5f71_Please_enter_the_Company_Name)
                        End If

                        'If the source code exists, ask whether to update the existing one.
                        If Reservation.SalesSourceCodeExists(Strings.Left(txtCode.Text, mintMaxCodeLength)) = True Then
                            SourceCodeID = Reservation.GetSourceCodeIDByCompanyCode(Strings.Left(txtCode.Text, mintMaxCodeLength))
                            If MsgBox(m_sMsg_Company_Code_already_exis _
                                 & vbCrLf & vbCrLf & m_sMsg_Do_you_wish_to_update_exi, MsgBoxStyle.YesNo, m_sMsg_Duplicate_Company) = MsgBoxResult.Yes Then
                                blnNew = False
                            Else
                                mintSourceID = mintSourceCodeID
                                blnProceed = False
                            End If
                        End If
                    Else
                        blnNew = False
                    End If

                    If blnProceed = True Then
                        ' SourceCode and CompanyName are set only on new rows, so an edit never
                        ' changes them.
                        If blnNew = True Then
                            mdsTemp = Reservation.GetNewSalesSourceCode()
                            objRow1 = mdsTemp.Tables("SalesSourceCode").NewRow
                            objRow1.Item("SourceCode") = Strings.Left(txtCode.Text, mintMaxCodeLength)
                            objRow1.Item("CompanyName") = txtCompany.Text
                        Else
                            mdt = Reservation.ResSQLReturnDT(mstrSQL, "SalesSourceCode")
                            objRow1 = mdt.Rows(0)
                        End If
                        objRow1.Item("Addr1") = txtAdd1.Text
                        objRow1.Item("Addr2") = txtAdd2.Text
                        objRow1.Item("City") = txtCity.Text
                        objRow1.Item("State") = txtState.Text
                        ' Country, market segment and referral values that are not above 0 are
                        ' stored as DBNull.
                        If cboCountry.SelectedValue > 0 Then
                            objRow1.Item("CountryID") = cboCountry.SelectedValue
                        Else
                            objRow1.Item("CountryID") = DBNull.Value
                        End If
                        objRow1.Item("Zip") = txtZip.Text
                        objRow1.Item("ContactFName") = txtContactFName.Text
                        objRow1.Item("ContactLName") = txtContactLName.Text
                        objRow1.Item("CountryCode") = txtCountryCode.Text
                        objRow1.Item("AreaCode") = txtAreaCode.Text
                        objRow1.Item("Telephone") = Strings.Left(Utility.OnlyNumeric(txtTelephone.Text), Globals.VM_App.iTelephonePart2 + Globals.VM_App.iTelephonePart3)
                        objRow1.Item("TelExt") = txtTelExt.Text
                        objRow1.Item("FaxAreaCode") = txtFAreaCode.Text
                        objRow1.Item("Fax") = Strings.Left(Utility.OnlyNumeric(txtFax.Text), Globals.VM_App.iTelephonePart2 + Globals.VM_App.iTelephonePart3)
                        objRow1.Item("FaxExt") = txtFaxExt.Text
                        objRow1.Item("Email") = txtEmail.Text
                        If cboMarket.SelectedValue > 0 Then
                            objRow1.Item("MarketSegmentID") = cboMarket.SelectedValue
                        Else
                            objRow1.Item("MarketSegmentID") = DBNull.Value
                        End If

                        If cboReferal.SelectedValue > 0 Then
                            objRow1.Item("ReferralCodeID") = cboReferal.SelectedValue
                        Else
                            objRow1.Item("ReferralCodeID") = DBNull.Value
                        End If
                        objRow1.Item("Remarks") = txtRemarks.Text

                        ' With an override, each of weekday and weekend is handled on its own, and
                        ' a selected discount code wins over a typed rate. Example: no weekday
                        ' discount and "89.50" typed stores a null discount ID and a rate of
                        ' 89.50. Without an override, all four fields are nulled and RateOverride
                        ' is set to 0.
                        If rdoOverrideYes.Checked Then
                            objRow1.Item("RateOverride") = 1

                            If cboDiscountWkDay.SelectedValue <= 0 Then
                                objRow1.Item("DiscountCodeWkDayID") = DBNull.Value
                                If txtOverrideWkday.Text = "" Then
                                    objRow1.Item("OverrideRateWkDay") = DBNull.Value
                                Else
                                    ' CDec throws on non-numeric text, and the Catch reports it
                                    ' before the row is written.
                                    objRow1.Item("OverrideRateWkDay") = CDec(txtOverrideWkday.Text)
                                End If
                            Else
                                objRow1.Item("DiscountCodeWkDayID") = cboDiscountWkDay.SelectedValue
                                objRow1.Item("OverrideRateWkDay") = DBNull.Value
                            End If

                            If cboDiscountWkEnd.SelectedValue <= 0 Then
                                objRow1.Item("DiscountCodeWkEndID") = DBNull.Value
                                If txtOverrideWkend.Text = "" Then
                                    objRow1.Item("OverrideRateWkEnd") = DBNull.Value
                                Else
                                    objRow1.Item("OverrideRateWkEnd") = CDec(txtOverrideWkend.Text)
                                End If
                            Else
                                objRow1.Item("DiscountCodeWkEndID") = cboDiscountWkEnd.SelectedValue
                                objRow1.Item("OverrideRateWkEnd") = DBNull.Value
                            End If
                        Else
                            objRow1.Item("OverrideRateWkDay") = DBNull.Value
                            objRow1.Item("OverrideRateWkEnd") = DBNull.Value
                            objRow1.Item("DiscountCodeWkDayID") = DBNull.Value
                            objRow1.Item("DiscountCodeWkEndID") = DBNull.Value
                            objRow1.Item("RateOverride") = 0
                        End If

                        ' TW_UpdateCRS is set only on new rows created while mblnFromBW_WS is set.
                        ' Edited rows keep their stored value.
                        If mblnFromBW_WS Then
                            If blnNew = True Then
                                objRow1.Item("TW_UpdateCRS") = 1
                            End If
                        End If

                        'NOTE: TaxStatus is a source code field, not a reservation field
                        'Therefore, if taxstatus is NULL, then set it to 0.

                        If IsDBNull(objRow1.Item("TaxStatus")) Then
                            ' An existing non-null TaxStatus is left as it is; this branch never
                            ' writes the tax mask from the tax pairs.
                            objRow1.Item("TaxStatus") = 0
                        End If
                        objRow1.Item("TaxNumber") = IIf(Not IsNothing(txtTaxNumber.Text) AndAlso Not String.IsNullOrWhiteSpace(txtTaxNumber.Text), txtTaxNumber.Text, DBNull.Value)
                        objRow1.Item("VATNumber") = IIf(Not IsNothing(txtVatNumber.Text) AndAlso Not String.IsNullOrWhiteSpace(txtVatNumber.Text), txtVatNumber.Text, DBNull.Value)
                        ' New rows are added and written as a data set, and edited rows through
                        ' their own table. In both cases SourceCodeID is then read from the row.
                        If blnNew = True Then
                            mdsTemp.Tables("SalesSourceCode").Rows.Add(objRow1)
                            Reservation.UpdateDataSet(mdsTemp, "SalesSourceCode")
                        Else
                            Reservation.UpdateDataTable(mdt)
                        End If
                        mintSourceID = CInt(objRow1.Item("SourceCodeID"))
                    End If

                    ' This runs whether or not a write happened, so a declined duplicate also
                    ' returns OK with blnSourceSaved set.
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    blnSourceSaved = True

                Case FormMode.PendingMessage
                    ' Marks the messages for mintResID and mintEmpID as read and leaves
                    ' DialogResult unchanged.
                    Reservation.UpdateMessagesAsRead(mintResID, mintEmpID)

                ' MultiRes and RateDetail do nothing on Save.
                Case FormMode.MultiRes
                Case FormMode.RateDetail

            End Select
        Catch Exc As Exception
            MsgBox(Exc.Message)
            ' Clearing DialogResult cancels any result set before the failure, so a modal form
            ' stays open for the user to correct the input.
            DialogResult = DialogResult.None
        End Try
    End Sub
End Class
