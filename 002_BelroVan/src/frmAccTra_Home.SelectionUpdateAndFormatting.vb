' Keeps the IATA and agency combo boxes pointing at the same travel agent and loads that agent's
' record when the user commits a choice in either box, or types a description and presses Enter or
' Tab. The remembered selection fields (m_iCurr*, m_sCurr*) keep a repeat of the same choice from
' reloading, and m_bLoading turns the selection handler off during programmatic resets such as
' ClearTxtBoxes. UpdateRecord copies the form back into the matching row of mdtTA, writes it
' through Business.Globals.Tables.Update and accepts the changes. Small helpers convert between
' currency text and decimals and add or strip the dash in phone numbers. Option Compare Text makes
' every string comparison below case-insensitive, including the sender name checks.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business

Partial Public Class frmAccTra_Home
	Inherits System.Windows.Forms.Form

	'* These two variables are used to determine the currently selected combo box index
	'* for the IATA and Agency Combo boxes
	
	
	Private Sub cboIATA_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboIATA.SelectionChangeCommitted, cboAgency.SelectionChangeCommitted
		'**
		'* NOTE:  The SelectionChangeCommitted event is used here instead of the
		'*        SelectedIndexChanged event because the SelectedIndexChanged event
		'*        will fire twice when the ComboBox.Text is changed.  This first
		'*        occurs when the old value is still present and again when the
		'*        ComboBox.Text property is changed in code.
		'**
		
		Dim iTravelAgentID As Integer
		Dim sName As String
		
		If Not m_bLoading Then
			
			' Only a real change of either box's value triggers a reload; committing the value
			' already recorded does nothing.
			If (cboIATA.SelectedValue <> m_iCurrIATAComboSelect) Or (cboAgency.SelectedValue <> m_iCurrAgencyComboSelect) Then
				' The values and text are recorded before the other box is synced, and KeyDown
				' compares typed text against the saved text.
				m_iCurrIATAComboSelect = cboIATA.SelectedValue
				m_iCurrAgencyComboSelect = cboAgency.SelectedValue
				m_sCurrIATAComboText = Trim(cboIATA.Text)
				m_sCurrAgencyComboText = Trim(cboAgency.Text)
				
				'* Rollback any changes made to the data so far
				mdtTA.RejectChanges()
				' After RejectChanges undoes unsaved edits to the previous agent, AcceptChanges
				' leaves the table with no pending changes, so the next Update sends only what
				' UpdateRecord writes.
				mdtTA.AcceptChanges()
				
				' Late-bound under Option Strict Off. KeyDown always passes cboIATA as the sender,
				' so typed input is handled by the "cboIATA" branch.
				sName = sender.name
				
				' Whichever box raised the event becomes the source, and the other box is set to
				' the same ID. Any other sender loads ID 0.
				Select Case sName
					Case "cboIATA"
						iTravelAgentID = cboIATA.SelectedValue
						cboAgency.SelectedValue = cboIATA.SelectedValue
					Case "cboAgency"
						iTravelAgentID = cboAgency.SelectedValue
						cboIATA.SelectedValue = cboAgency.SelectedValue
					Case Else
						iTravelAgentID = 0
				End Select
				
				'* Load the fields with the values from the record
				gTAID = iTravelAgentID
				' gTAID is set first, then SyncRecords fills the form for the chosen ID.
				SyncRecords(iTravelAgentID)
				
			End If
			
		End If
		
	End Sub
	
	''' <summary>
	''' Scans the IATA items through late-bound Description and ID members, trimming both sides and
	''' ignoring case. The first match wins, and -1 means no match, so " abc " finds an item
	''' described "ABC".
	''' </summary>
	Private Function GetIATAIDFromDesc(ByVal sDesc As String) As Integer
		Dim oItem As Object
		
		GetIATAIDFromDesc = -1
		
		For	Each oItem In cboIATA.Items 
			If UCase(Trim(oItem.Description)) = UCase(Trim(sDesc)) Then
				GetIATAIDFromDesc = oItem.ID
				Exit For
			End If
		Next 
	End Function
	
	''' <summary>
	''' Same lookup over the agency items, also returning -1 when nothing matches.
	''' </summary>
	Private Function GetAgencyIDFromDesc(ByVal sDesc As String) As Integer
		Dim oItem As Object
		
		GetAgencyIDFromDesc = -1
		
		For	Each oItem In cboAgency.Items 
			If UCase(Trim(oItem.Description)) = UCase(Trim(sDesc)) Then
				GetAgencyIDFromDesc = oItem.ID
				Exit For
			End If
		Next 
	End Function
	
	''' <summary>
	''' Enter or Tab commits typed text. Setting SelectedValue in code does not raise
	''' SelectionChangeCommitted, so the handler is called directly afterwards.
	''' </summary>
	Private Sub cboIATA_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboIATA.KeyDown, cboAgency.KeyDown
		If (e.KeyCode = Keys.Return Or e.KeyCode = Keys.Tab) Then
			Dim IDX As Integer
			Dim sName As String
			
			sName = sender.name
			If sName = "cboIATA" Then
				If (m_sCurrIATAComboText <> Trim(cboIATA.Text)) Then
					
					m_sCurrIATAComboText = Trim(cboIATA.Text)
					IDX = GetIATAIDFromDesc(m_sCurrIATAComboText)
					cboIATA.SelectedValue = IDX
					
					cboIATA_SelectionChangeCommitted(cboIATA, Nothing)
				End If
			ElseIf sName = "cboAgency" Then 
				If m_sCurrAgencyComboText <> Trim(cboAgency.Text) Then
					
					m_sCurrAgencyComboText = Trim(cboAgency.Text)
					
					' The agency ID is written into cboIATA, and the handler is called with
					' cboIATA as the sender, so the agency box is then synced from the IATA box.
					IDX = GetAgencyIDFromDesc(m_sCurrAgencyComboText)
					cboIATA.SelectedValue = IDX
					
					cboIATA_SelectionChangeCommitted(cboIATA, Nothing)
				End If
			End If
		End If
	End Sub
	
	Private Sub ClearTxtBoxes()
		Dim bCurLoadFlag As Boolean
		' The caller's loading flag is saved and restored rather than forced to False, so this
		' reset can run in the middle of a load already in progress.
		bCurLoadFlag = m_bLoading
		m_bLoading = True
		
		cboIATA.SelectedIndex = 0
		cboAgency.SelectedIndex = 0
		' Country defaults to the property's own country, taken from the first row of the first
		' table, or -1 when that is DBNull. IIf evaluates both branches, so GetPropertyInfo is
		' called twice.
		cboCountry.SelectedValue = IIf(Business.Management.GetPropertyInfo().Tables(0).Rows(0).Item("Country") Is System.Convert.DBNull, -1, Business.Management.GetPropertyInfo().Tables(0).Rows(0).Item("Country"))
		
		cboSource.SelectedIndex = 0
		cboTAType.SelectedIndex = 0
		
		txtState.Text = ""
		
		cboLang.SelectedIndex = 0
		
		txtIATA.Text = ""
		txtAGencyName.Text = ""
		txtAdd1.Text = ""
		txtAdd2.Text = ""
		txtCity.Text = ""
		txtZip.Text = ""
		txtComm.Text = ""
		
		txtContactAreaCode.Text = ""
		txtContactAreaCodeFax.Text = ""
		txtContactCountryCode.Text = ""
		txtContactEmail.Text = ""
		txtContactFax.Text = ""
		txtContactFaxExt.Text = ""
		txtContactFName.Text = ""
		txtContactLName.Text = ""
		txtContactTel.Text = ""
		txtContactTelExt.Text = ""
		txtFedID.Text = ""
		txtTaxNumber.Text = ""
		txtVATNumber.Text = ""
		
		txtPdFrom.Text = ""
		txtPdTo.Text = ""
		
		txtCurMTD_ADR.Text = ""
		txtCurMTDNights.Text = ""
		txtCurMTDRev.Text = ""
		
		txtCurYTD_ADR.Text = ""
		txtCurYTDNights.Text = ""
		txtCurYTDRev.Text = ""
		
		txtLastMTD_ADR.Text = ""
		txtLastMTDNights.Text = ""
		txtLastMTDRev.Text = ""
		
		txtLastYTD_ADR.Text = ""
		txtLastYTDNights.Text = ""
		txtLastYTDRev.Text = ""
		
		' Both radio pairs are reset to No.
		btnIncentiveNo.Checked = True
		btnIncentiveYes.Checked = False
		
		btn1099No.Checked = True
		btn1099Yes.Checked = False
		
		cboPhoneType1.SelectedValue = 0
		cboPhoneType2.SelectedValue = 1
		
		txtComments.Clear()
		m_bLoading = bCurLoadFlag
	End Sub
	
	''' <summary>
	''' These two Validated handlers mirror the country code between the telephone and fax fields,
	''' so editing either one updates the other.
	''' </summary>
	Private Sub txtContactCountryCode_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtContactCountryCode.Validated
		txtContactCountryCodeFax.Text = txtContactCountryCode.Text
	End Sub
	
	Private Sub txtContactCountryCodeFax_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtContactCountryCodeFax.Validated
		txtContactCountryCode.Text = txtContactCountryCodeFax.Text
	End Sub
	
	''' <summary>
	''' Does nothing in INSERT mode or for an ID of 0 or less. Text fields are trimmed, and blank
	''' ones are stored as DBNull. Any exception is only shown in a message box; if Update fails,
	''' AcceptChanges is skipped and the row stays modified.
	''' </summary>
	Private Sub UpdateRecord(ByVal iTravelAgentID As Integer)
		Dim bFound As Boolean
		
		If m_Mode = eMode.INSERT Then
			Exit Sub
		End If
		
		bFound = False
		
		Try
			If iTravelAgentID > 0 Then
				For Each oRow As DataRow In mdtTA.Rows
					If CInt(oRow("TravelAgentID")) = iTravelAgentID Then
						bFound = True
						
						oRow("IATA") = Trim(txtIATA.Text)
						If Len(Trim(txtAGencyName.Text)) > 0 Then
							oRow("AgencyName") = Trim(txtAGencyName.Text)
						Else
							oRow("AgencyName") = System.Convert.DBNull
						End If
						If Len(Trim(txtAdd1.Text)) > 0 Then
							oRow("Addr1") = Trim(txtAdd1.Text)
						Else
							oRow("Addr1") = System.Convert.DBNull
						End If
						If Len(Trim(txtAdd2.Text)) > 0 Then
							oRow("Addr2") = Trim(txtAdd2.Text)
						Else
							oRow("Addr2") = System.Convert.DBNull
						End If
						If Len(Trim(txtCity.Text)) > 0 Then
							oRow("City") = Trim(txtCity.Text)
						Else
							oRow("City") = System.Convert.DBNull
						End If
						If Len(Trim(txtState.Text)) > 0 Then
							oRow("State") = Trim(txtState.Text)
						Else
							oRow("State") = System.Convert.DBNull
						End If
						If Len(Trim(txtZip.Text)) > 0 Then
							oRow("Zip") = Trim(txtZip.Text)
						Else
							oRow("Zip") = System.Convert.DBNull
						End If
						If cboCountry.SelectedValue > 0 Then
							oRow("CountryID") = Trim(cboCountry.SelectedValue)
						Else
							oRow("CountryID") = System.Convert.DBNull
						End If
						If Len(Trim(txtContactFName.Text)) > 0 Then
							oRow("ContactFName") = Trim(txtContactFName.Text)
						Else
							oRow("ContactFName") = System.Convert.DBNull
						End If
						If Len(Trim(txtContactLName.Text)) > 0 Then
							oRow("ContactLName") = Trim(txtContactLName.Text)
						Else
							oRow("ContactLName") = System.Convert.DBNull
						End If
						' Country and area codes must also be numeric. Text such as "1a" is stored
						' as DBNull.
						If Len(Trim(txtContactCountryCode.Text)) > 0 AndAlso IsNumeric(txtContactCountryCode.Text) Then
							
							oRow("CountryCode") = Trim(txtContactCountryCode.Text)
						Else
							oRow("CountryCode") = System.Convert.DBNull
						End If
						If Len(Trim(txtContactAreaCode.Text)) > 0 AndAlso IsNumeric(txtContactAreaCode.Text) Then
							
							oRow("AreaCode") = Trim(txtContactAreaCode.Text)
						Else
							oRow("AreaCode") = System.Convert.DBNull
						End If
						If Len(Trim(txtContactTel.Text)) > 0 Then
							' Phone and fax numbers are stored without dashes.
							oRow("Telephone") = UnformatPhone(Trim(txtContactTel.Text))
						Else
							oRow("Telephone") = System.Convert.DBNull
						End If
						If Len(Trim(txtContactTelExt.Text)) > 0 Then
							oRow("TelExt") = Trim(txtContactTelExt.Text)
						Else
							oRow("TelExt") = System.Convert.DBNull
						End If
						If Len(Trim(txtContactAreaCodeFax.Text)) > 0 Then
							oRow("FaxAreaCode") = txtContactAreaCodeFax.Text
						Else
							oRow("FaxAreaCode") = System.Convert.DBNull
						End If
						If Len(Trim(txtContactFax.Text)) > 0 Then
							oRow("Fax") = UnformatPhone(Trim(txtContactFax.Text))
						Else
							oRow("Fax") = System.Convert.DBNull
						End If
						If Len(Trim(txtContactFaxExt.Text)) > 0 Then
							oRow("FaxExt") = Trim(txtContactFaxExt.Text)
						Else
							oRow("FaxExt") = System.Convert.DBNull
						End If
						
						oRow("Email") = txtContactEmail.Text
						
						If Len(Trim(txtContactEmail.Text)) > 0 Then
							oRow("Email") = Trim(txtContactEmail.Text)
						Else
							oRow("Email") = System.Convert.DBNull
						End If
						
						' Non-numeric commission falls back to 10. For example "12.5" is stored as
						' 12.5, while "" or "abc" is stored as 10.
						If IsNumeric(Trim(txtComm.Text)) Then
							oRow("Commission") = CDec(Trim(txtComm.Text))
						Else
							oRow("Commission") = 10D
						End If
						
						' Federal ID, tax and VAT numbers are stored exactly as typed, so an empty
						' box gives an empty string, not DBNull.
						oRow("FedID") = txtFedID.Text
						
						oRow("TaxNumber") = txtTaxNumber.Text
						oRow("VATNumber") = txtVATNumber.Text
						
						' A selected value of 0 or less for source or agent type is treated as no
						' selection and stored as DBNull.
						If cboSource.SelectedValue > 0 Then
							oRow("TASourceCodeID") = CInt(cboSource.SelectedValue)
						Else
							oRow("TASourceCodeID") = System.Convert.DBNull
						End If
						If cboTAType.SelectedValue > 0 Then
							oRow("TravelAgentTypeID") = CInt(cboTAType.SelectedValue)
						Else
							oRow("TravelAgentTypeID") = System.Convert.DBNull
						End If
						
						If btnIncentiveYes.Checked = True Then
							oRow("EnableTAIncentive") = 1
						Else
							oRow("EnableTAIncentive") = 0
						End If
						
						If btn1099Yes.Checked = True Then
							oRow("Form1099") = 1
						Else
							oRow("Form1099") = 0
						End If
						
						' LanguageID is written only for an index above 0; index 0 leaves the
						' row's existing value untouched.
						If cboLang.SelectedIndex > 0 Then
							oRow("LanguageID") = cboLang.SelectedValue
						End If
						
						oRow("PhoneTypeID1") = CInt(cboPhoneType1.SelectedValue)
						oRow("PhoneTypeID2") = CInt(cboPhoneType2.SelectedValue)
						oRow("Remarks") = txtComments.Text
						
						Exit For
					End If
				Next
				
				If bFound Then
					
					' The table is written only when the agent's row was found, then marked
					' unchanged so a later RejectChanges keeps the saved values.
					Business.Globals.Tables.Update(mdtTA)
					mdtTA.AcceptChanges()
					
				End If
			End If
			
		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
	End Sub
	
	''' <summary>
	''' Prefixes the currency symbol and appends ".00" only when the text has no period. So 25
	''' becomes the symbol followed by "25.00", while 25.5 becomes the symbol followed by "25.5",
	''' with no padding.
	''' </summary>
	Private Function DecimalToCurrency(ByVal dValue As Decimal) As String
		
		Dim sResult As String
		
		sResult = CStr(dValue)
		
		If InStr(sResult, ".", CompareMethod.Text) <= 0 Then
			sResult = Business.Globals.VM_Format.CurrSymb(False) & sResult & ".00"
		Else
			sResult = Business.Globals.VM_Format.CurrSymb(False) & sResult
		End If
		
		DecimalToCurrency = sResult
		
	End Function
	
	Private Function CurrencyToDecimal(ByVal sValue As String) As Decimal
		'// This function assumes only one currency symbol will be in the value
		'**
		'* CurrencyToDecimal() removes the currency symbol and returns
		'* the value of the string as a decimal.
		'**
		
		Dim sWork As String
		Dim iCSPos As Integer
		
		
		sWork = Trim(sValue)
		' Finds the currency symbol in the trimmed text. Mid then skips exactly one character past
		' its position, which assumes a one-character symbol.
		iCSPos = InStr(sWork, Business.Globals.VM_Format.CurrSymb(False), CompareMethod.Text)
		
		' The length test uses the untrimmed input. For a leading symbol followed by "12.50", the
		' position is 1 and the length is 6, so the result is "12.50", which converts to 12.50.
		' Text that is not numeric after stripping returns -1.
		If iCSPos > 0 And iCSPos < Len(sValue) - 1 Then
			sWork = Mid(sWork, iCSPos + 1)
		End If
		
		If IsNumeric(sWork) Then
			CurrencyToDecimal = CDec(sWork)
		Else
			CurrencyToDecimal = -1
		End If
		
	End Function
	
	''' <summary>
	''' Text already containing a dash is returned unchanged. Otherwise a dash is inserted after the
	''' first iTelephonePart2 characters: with a value of 3, "5551234" becomes "555-1234".
	''' </summary>
	Private Function FormatPhone(ByVal sValue As String) As String
		'**
		'* No formatting of longdistance codes at this time as they are a variable length field
		'**
		
		Dim sResult As String
		'* Check to see if there is a dash in the number and, if so, return the input value without modification
		If InStr(sValue, "-", CompareMethod.Text) > 0 Then
			sResult = sValue
		Else
			sResult = Mid(sValue, 1, Business.Globals.VM_App.iTelephonePart2)
			sResult = sResult & "-"
			sResult = sResult & Mid(sValue, Business.Globals.VM_App.iTelephonePart2 + 1)
		End If
		FormatPhone = sResult
	End Function
	
	''' <summary>
	''' Reverses FormatPhone before a number is stored; text without a dash is returned as is.
	''' </summary>
	Private Function UnformatPhone(ByVal sValue As String) As String
		Dim sResult As String
		' Removes every dash, wherever it is placed. "555-1234" becomes "5551234".
		If InStr(sValue, "-", CompareMethod.Text) > 0 Then
			sResult = Replace(sValue, "-", "")
		Else
			sResult = sValue
		End If
		UnformatPhone = sResult
	End Function
End Class
