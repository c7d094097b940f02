' Copies the property, mailing-address, dealer and phone settings from the form's controls into
' the first row of two tables, saves both tables, and then sends a reload request to the device
' server. Each text box is trimmed before it is stored. A box that is blank or holds only spaces
' stores DBNull rather than an empty string, so clearing a field nulls its column. Phone and fax
' numbers are passed through OnlyNumeric and cut to a configured length. The property name,
' product key and serial number are written only for employee 1 when IsKeyValid passes. Both
' tables must already hold at least one row, because every assignment targets Rows(0).
Option Compare Text

Imports BelroVan.Business

Partial Public Class frmSetProGen
	Inherits System.Windows.Forms.Form

	Private Sub ApplyChanges()

		' Each field follows the same pattern: the test and the stored value both use the trimmed
		' text, so " 12 " is saved as "12" and "   " is saved as DBNull.
		If Trim(txtPropertyID.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("PropertyID") = Trim(txtPropertyID.Text)
		Else
			mdtPropertyInfo.Rows(0)("PropertyID") = DBNull.Value
		End If
		If Trim(txtAddr1.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("addr1") = Trim(txtAddr1.Text)
		Else
			mdtPropertyInfo.Rows(0)("addr1") = DBNull.Value
		End If
		If Trim(txtAddr2.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("addr2") = Trim(txtAddr2.Text)
		Else
			mdtPropertyInfo.Rows(0)("addr2") = DBNull.Value
		End If
		' The third and fourth address boxes feed the mailing columns mailaddr1 and mailaddr2, not
		' further street lines.
		If Trim(txtAddr3.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("mailaddr1") = Trim(txtAddr3.Text)
		Else
			mdtPropertyInfo.Rows(0)("mailaddr1") = DBNull.Value
		End If
		If Trim(txtAddr4.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("mailaddr2") = Trim(txtAddr4.Text)
		Else
			mdtPropertyInfo.Rows(0)("mailaddr2") = DBNull.Value
		End If
		If Trim(txtCity.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("city") = Trim(txtCity.Text)
		Else
			mdtPropertyInfo.Rows(0)("city") = DBNull.Value
		End If
		If Trim(txtCity2.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("mailcity") = Trim(txtCity2.Text)
		Else
			mdtPropertyInfo.Rows(0)("mailcity") = DBNull.Value
		End If
		If Trim(txtZip.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("zip") = Trim(txtZip.Text)
		Else
			mdtPropertyInfo.Rows(0)("zip") = DBNull.Value
		End If
		If Trim(txtZip2.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("mailzip") = Trim(txtZip2.Text)
		Else
			mdtPropertyInfo.Rows(0)("mailzip") = DBNull.Value
		End If
		If Trim(txtTollPhone.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("tollfree") = Trim(txtTollPhone.Text)
		Else
			mdtPropertyInfo.Rows(0)("tollfree") = DBNull.Value
		End If
		If Trim(txtArea1.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("areacode") = Trim(txtArea1.Text)
		Else
			mdtPropertyInfo.Rows(0)("areacode") = DBNull.Value
		End If
		' The blank test uses the raw text, but the stored value is OnlyNumeric's result cut by
		' Strings.Left to iTelephonePart2 + iTelephonePart3 characters. For parts of 3 and 4, at
		' most the first 7 characters are kept, and a shorter result is stored whole because Left
		' does not pad. If OnlyNumeric returns nothing for non-blank input, the column receives an
		' empty string rather than DBNull.
		If Trim(txtPhone1.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("telephone") = Strings.Left(OnlyNumeric(txtPhone1.Text), CInt(VM_App.iTelephonePart2 + VM_App.iTelephonePart3))
		Else
			mdtPropertyInfo.Rows(0)("telephone") = DBNull.Value
		End If
		If Trim(txtExt1.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("telext") = Trim(txtExt1.Text)
		Else
			mdtPropertyInfo.Rows(0)("telext") = DBNull.Value
		End If
		If Trim(txtArea2.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("faxareacode") = Trim(txtArea2.Text)
		Else
			mdtPropertyInfo.Rows(0)("faxareacode") = DBNull.Value
		End If
		' The fax number uses the same length cut as the telephone, so both follow the same pair
		' of configured part lengths.
		If Trim(txtPhone2.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("fax") = Strings.Left(OnlyNumeric(txtPhone2.Text), CInt(VM_App.iTelephonePart2 + VM_App.iTelephonePart3))
		Else
			mdtPropertyInfo.Rows(0)("fax") = DBNull.Value
		End If
		If Trim(txtExt2.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("faxext") = Trim(txtExt2.Text)
		Else
			mdtPropertyInfo.Rows(0)("faxext") = DBNull.Value
		End If
		If Trim(txtEmail.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("email") = Trim(txtEmail.Text)
		Else
			mdtPropertyInfo.Rows(0)("email") = DBNull.Value
		End If
		If Trim(txtWeb.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("WebAddress") = Trim(txtWeb.Text)
		Else
			mdtPropertyInfo.Rows(0)("WebAddress") = DBNull.Value
		End If
		If Trim(txtDealer.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("dealername") = Trim(txtDealer.Text)
		Else
			mdtPropertyInfo.Rows(0)("dealername") = DBNull.Value
		End If
		If Trim(txtAddr5.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("dealeraddr1") = Trim(txtAddr5.Text)
		Else
			mdtPropertyInfo.Rows(0)("dealeraddr1") = DBNull.Value
		End If
		If Trim(txtAddr6.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("dealeraddr2") = Trim(txtAddr6.Text)
		Else
			mdtPropertyInfo.Rows(0)("dealeraddr2") = DBNull.Value
		End If
		If Trim(txtCity3.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("dealercity") = Trim(txtCity3.Text)
		Else
			mdtPropertyInfo.Rows(0)("dealercity") = DBNull.Value
		End If
		If Trim(txtZip3.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("dealerzip") = Trim(txtZip3.Text)
		Else
			mdtPropertyInfo.Rows(0)("dealerzip") = DBNull.Value
		End If
		' The contact name for the dealer comes from the box named txtLastName.
		If Trim(txtLastName.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("dealercontactname") = Trim(txtLastName.Text)
		Else
			mdtPropertyInfo.Rows(0)("dealercontactname") = DBNull.Value
		End If
		If Trim(txtArea3.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("dealerareacode") = Trim(txtArea3.Text)
		Else
			mdtPropertyInfo.Rows(0)("dealerareacode") = DBNull.Value
		End If
		If Trim(txtPhone3.Text) <> "" Then
			' The dealer telephone and dealer fax take the same digits-and-length treatment as the
			' property's own numbers.
			mdtPropertyInfo.Rows(0)("dealertel") = Strings.Left(OnlyNumeric(txtPhone3.Text), CInt(VM_App.iTelephonePart2 + VM_App.iTelephonePart3))
		Else
			mdtPropertyInfo.Rows(0)("dealertel") = DBNull.Value
		End If
		If Trim(txtExt3.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("dealertelext") = Trim(txtExt3.Text)
		Else
			mdtPropertyInfo.Rows(0)("dealertelext") = DBNull.Value
		End If
		If Trim(txtArea4.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("dealerfaxareacode") = Trim(txtArea4.Text)
		Else
			mdtPropertyInfo.Rows(0)("dealerfaxareacode") = DBNull.Value
		End If
		If Trim(txtPhone4.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("dealerfax") = Strings.Left(OnlyNumeric(txtPhone4.Text), CInt(VM_App.iTelephonePart2 + VM_App.iTelephonePart3))
		Else
			mdtPropertyInfo.Rows(0)("dealerfax") = DBNull.Value
		End If
		If Trim(txtExt4.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("dealerfaxext") = Trim(txtExt4.Text)
		Else
			mdtPropertyInfo.Rows(0)("dealerfaxext") = DBNull.Value
		End If
		If Trim(txtEmail2.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("dealeremail") = Trim(txtEmail2.Text)
		Else
			mdtPropertyInfo.Rows(0)("dealeremail") = DBNull.Value
		End If
		If Trim(txtWeb2.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("dealerweb") = Trim(txtWeb2.Text)
		Else
			mdtPropertyInfo.Rows(0)("dealerweb") = DBNull.Value
		End If
		' These four country-code boxes pair with the telephone, fax, dealer telephone and dealer
		' fax in that order.
		If Trim(txtCountry1.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("countrycode") = Trim(txtCountry1.Text)
		Else
			mdtPropertyInfo.Rows(0)("countrycode") = DBNull.Value
		End If
		If Trim(txtCountry2.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("FaxCountryCode") = Trim(txtCountry2.Text)
		Else
			mdtPropertyInfo.Rows(0)("FaxCountryCode") = DBNull.Value
		End If
		If Trim(txtCountry3.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("DealerCountryCode") = Trim(txtCountry3.Text)
		Else
			mdtPropertyInfo.Rows(0)("DealerCountryCode") = DBNull.Value
		End If
		If Trim(txtCountry4.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("DealerFaxCountry") = Trim(txtCountry4.Text)
		Else
			mdtPropertyInfo.Rows(0)("DealerFaxCountry") = DBNull.Value
		End If
		' The nested conditions are skipped unless EmployeeID is exactly 1 and IsKeyValid returns
		' True. In every other case PropertyName, ProductKey and SerialNum keep whatever the rows
		' already held, since nothing assigns them.
		If VM_EmpLogIn.EmployeeID = 1 Then
			If IsKeyValid() Then
				If Trim(TxtPropertyName.Text) <> "" Then
					mdtPropertyInfo.Rows(0)("PropertyName") = Trim(TxtPropertyName.Text)
				Else
					mdtPropertyInfo.Rows(0)("PropertyName") = DBNull.Value
				End If
				If Trim(txtProductKey.Text) <> "" Then
					' The product key and serial number go into the system-parameter row, not the
					' property row.
					mdtSystemParam.Rows(0)("ProductKey") = Trim(txtProductKey.Text)
				Else
					mdtSystemParam.Rows(0)("ProductKey") = DBNull.Value
				End If
				If Trim(txtSN.Text) <> "" Then
					mdtSystemParam.Rows(0)("SerialNum") = Trim(txtSN.Text)
				Else
					mdtSystemParam.Rows(0)("SerialNum") = DBNull.Value
				End If
			End If
		End If
		' The blank test reads the combo's displayed Text, but the column stores SelectedValue,
		' the bound value behind the chosen item, not the text shown.
		If Trim(cboCountry1.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("Country") = cboCountry1.SelectedValue
		Else
			mdtPropertyInfo.Rows(0)("Country") = DBNull.Value
		End If
		If Trim(cboCountry2.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("MailCountry") = cboCountry2.SelectedValue
		Else
			mdtPropertyInfo.Rows(0)("MailCountry") = DBNull.Value
		End If
		If Trim(cboCountry3.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("DealerCountry") = cboCountry3.SelectedValue
		Else
			mdtPropertyInfo.Rows(0)("DealerCountry") = DBNull.Value
		End If
		If Trim(txtState.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("State") = Trim(txtState.Text)
		Else
			mdtPropertyInfo.Rows(0)("State") = DBNull.Value
		End If
		If Trim(txtState1.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("MailState") = Trim(txtState1.Text)
		Else
			mdtPropertyInfo.Rows(0)("MailState") = DBNull.Value
		End If
		If Trim(txtState2.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("DealerState") = Trim(txtState2.Text)
		Else
			mdtPropertyInfo.Rows(0)("DealerState") = DBNull.Value
		End If
		If Trim(txtTaxID.Text) <> "" Then
			mdtPropertyInfo.Rows(0)("TaxID") = Trim(txtTaxID.Text)
		Else
			mdtPropertyInfo.Rows(0)("TaxID") = DBNull.Value
		End If
		' The four radio buttons map to codes 0 through 3, so checking rbPhoneFormat2 stores 2. If
		' none is checked, the code falls back to 0, the same as the first button.
		If rbPhoneFormat0.Checked = True Then
			mdtSystemParam.Rows(0)("TelephoneFormat") = 0
		ElseIf rbPhoneFormat1.Checked = True Then
			mdtSystemParam.Rows(0)("TelephoneFormat") = 1
		ElseIf rbPhoneFormat2.Checked = True Then
			mdtSystemParam.Rows(0)("TelephoneFormat") = 2
		ElseIf rbPhoneFormat3.Checked = True Then
			mdtSystemParam.Rows(0)("TelephoneFormat") = 3
		Else
			mdtSystemParam.Rows(0)("TelephoneFormat") = 0
		End If

		' All edits above change only the in-memory rows. Nothing is persisted until these two
		' Update calls, property info first and system parameters second.
		Tables.Update(mdtPropertyInfo)
		Tables.Update(mdtSystemParam)

		' Lets the form handle pending window messages, such as repaints, between saving and
		' sending the reload request.
		Application.DoEvents()

		' The Reload code is sent only after both Update calls have returned, so the request
		' follows the saved changes.
		DeviceServer.sbSend(enFNCodesToSRV.Reload, "DO IT")
	End Sub
End Class
