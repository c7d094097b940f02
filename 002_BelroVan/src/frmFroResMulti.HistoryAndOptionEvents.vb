' Fills two grids on the form and keeps groups of paired option controls consistent with each
' other. Picking a source or source company calls SetUpGrid and then LoadHistoryDetail, which
' binds reservations for mintSourceCodeID. The new/old buttons set mblnHistoryOld before the
' reload. LoadMultiCorpResults copies fields from XML nodes into grdSearch row by row, then swaps
' the history buttons for the select button. Several radio pairs share bolRBValue: MouseEnter
' captures a state that the following Click writes back, and Option Compare Text makes the string
' comparisons below case-insensitive.
Option Compare Text
Imports System.Xml
Partial Public Class frmFroResMulti
	Inherits System.Windows.Forms.Form

#Region "Miscellaneous Functions"

	''' <summary>
	''' Binds the sorted history table to grdHistory and then styles columns by position. The column
	''' setup must follow the DataSource assignment, and it assumes the table's first ten columns
	''' arrive in the order these captions describe.
	''' </summary>
	Private Sub LoadHistoryDetail()
		With grdHistory
			' The caption is reset before the prefix is added, so repeated calls never stack
			' prefixes. For example, loading old and then new gives the NEW prefix followed by the
			' reservations text, not NEW OLD.
			grpHistory.Text = m_sMsg_RESERVATIONS
			mdtResHistory = BelroVan.Business.Reservation.GetResHistorySource(mintSourceCodeID, mblnHistoryOld)
			' Sorting the DefaultView, which is the object bound below, shows rows in arrival
			' order; the returned table must have an Arrival column.
			mdtResHistory.DefaultView.Sort = "Arrival"
			.DataSource = mdtResHistory.DefaultView
			If mblnHistoryOld = True Then
				grpHistory.Text = m_sMsg_OLD & " " & grpHistory.Text
			Else
				grpHistory.Text = m_sMsg_NEW & " " & grpHistory.Text
			End If
			.Styles.Fixed.BackColor = BelroVan.Business.Utility.GridHeaderBkgrColor
			.Styles.Fixed.ForeColor = BelroVan.Business.Utility.GridHeaderTextColor
			.Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

			.Cols(0).Width = 50
			.Cols(0).Caption = m_sMsg_CONF_Num
			.Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

			.Cols(1).Width = 40
			.Cols(1).Caption = m_sMsg_FOLIO
			.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

			.Cols(2).Width = 150
			.Cols(2).Caption = m_sMsg_GUEST_NAME
			.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

			.Cols(3).Width = 70
			.Cols(3).Caption = m_sMsg_GROUP_ID
			.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

			.Cols(4).Width = 75
			.Cols(4).Caption = m_sMsg_ARRIVAL
			.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

			.Cols(5).Width = 75
			.Cols(5).Caption = m_sMsg_DEPARTURE
			.Cols(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			.Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

			.Cols(6).Width = 50
			.Cols(6).Caption = m_sMsg_ROOM_Num
			.Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			.Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

			.Cols(7).Width = 60
			.Cols(7).Caption = m_sMsg_TYPE
			.Cols(7).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			.Cols(7).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

			.Cols(8).Width = 70
			.Cols(8).Caption = m_sMsg_Rate
			.Cols(8).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			.Cols(8).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
			' The "C" format shows the rate as currency in the current culture.
			.Cols(8).Format = "C"

			.Cols(9).Width = 70
			.Cols(9).Caption = m_sMsg_Discount
			.Cols(9).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			.Cols(9).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

			Dim iCnt As Integer

			' Hides every column after the tenth; when the table has ten or fewer columns the loop
			' does not run.
			For iCnt = 10 To .Cols.Count - 1
				.Cols(iCnt).Visible = False
			Next

			.AllowEditing = False
			.BringToFront()
		End With
	End Sub

	''' <summary>
	''' The flag must be set before the reload because LoadHistoryDetail reads it to choose the data
	''' and the caption prefix.
	''' </summary>
	Private Sub btnHistoryNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHistoryNew.Click
		mblnHistoryOld = False
		LoadHistoryDetail()
	End Sub

	Private Sub btnHistoryOld_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHistoryOld.Click
		mblnHistoryOld = True
		LoadHistoryDetail()
	End Sub

	''' <summary>
	''' Builds grdSearch by hand from a node list rather than by binding, so the grid is cleared and
	''' unbound before its row and column counts are set.
	''' </summary>
	Private Sub LoadMultiCorpResults(ByRef poNodes As System.Xml.XmlNodeList)
		With grdSearch
			grpHistory.Text = m_sMsg_SEARCH_RESULTS

			.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
			.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
			' Unbinding lets the grid's row and column counts be assigned directly in the lines
			' that follow.
			.DataSource = Nothing
			' One extra row holds the fixed header in row 0; for example, 3 nodes give 4 rows with
			' data in rows 1 to 3, and an empty list leaves only the header.
			.Rows.Count = poNodes.Count + 1
			.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
			.AllowEditing = True
			.ScrollBars = System.Windows.Forms.ScrollBars.Both
			' Fifteen columns match the fifteen elements read per node; columns 3 and 7 to 14 are
			' hidden but still receive their values.
			.Cols.Count = 15

			.Styles.Fixed.BackColor = BelroVan.Business.Utility.GridHeaderBkgrColor
			.Styles.Fixed.ForeColor = BelroVan.Business.Utility.GridHeaderTextColor
			.Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

			.Cols(0).Width = 60
			.Cols(0).Caption = m_sMsg_CODE
			.Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

			.Cols(1).Width = 205
			.Cols(1).Caption = m_sMsg_COMPANY_NAME
			.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

			.Cols(2).Width = 185
			.Cols(2).Caption = m_sMsg_ADDRESS_LINE_1
			.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

			.Cols(3).Visible = False

			.Cols(4).Width = 140
			.Cols(4).Caption = m_sMsg_CITY
			.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

			.Cols(5).Width = 50
			.Cols(5).Caption = m_sMsg_ST
			.Cols(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			.Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

			.Cols(6).Width = 75
			.Cols(6).Caption = m_sMsg_ZIP
			.Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			.Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

			Dim iCnt As Integer
			For iCnt = 7 To .Cols.Count - 1
				.Cols(iCnt).Visible = False
			Next

			Dim poNode As XmlDocument
			' One XmlDocument is reused; each LoadXml replaces its content with the current node,
			' so lookups only see that node's elements.
			poNode = New XmlDocument()

			' Grid row iCnt takes node iCnt - 1 because row 0 is the header.
			For iCnt = 1 To poNodes.Count
				poNode.LoadXml(poNodes.Item(iCnt - 1).OuterXml)
				' Each node must contain every one of these elements, since Item(0) on an empty
				' XmlNodeList returns Nothing and reading InnerText from it throws.
				.Item(iCnt, 0) = poNode.GetElementsByTagName("CorpNumber").Item(0).InnerText
				.Item(iCnt, 1) = poNode.GetElementsByTagName("CorpName").Item(0).InnerText
				.Item(iCnt, 2) = poNode.GetElementsByTagName("AddressLine1").Item(0).InnerText
				.Item(iCnt, 3) = poNode.GetElementsByTagName("AddressLine2").Item(0).InnerText
				.Item(iCnt, 4) = poNode.GetElementsByTagName("City").Item(0).InnerText
				.Item(iCnt, 5) = poNode.GetElementsByTagName("State").Item(0).InnerText
				.Item(iCnt, 6) = poNode.GetElementsByTagName("PostalCode").Item(0).InnerText
				.Item(iCnt, 7) = poNode.GetElementsByTagName("Country").Item(0).InnerText
				.Item(iCnt, 8) = poNode.GetElementsByTagName("CRSRateCode").Item(0).InnerText
				.Item(iCnt, 9) = poNode.GetElementsByTagName("Discount").Item(0).InnerText
				.Item(iCnt, 10) = poNode.GetElementsByTagName("DiscountEndDate").Item(0).InnerText
				.Item(iCnt, 11) = poNode.GetElementsByTagName("LRAIndicator").Item(0).InnerText
				.Item(iCnt, 12) = poNode.GetElementsByTagName("RateCap1").Item(0).InnerText
				.Item(iCnt, 13) = poNode.GetElementsByTagName("RateCap2").Item(0).InnerText
				.Item(iCnt, 14) = poNode.GetElementsByTagName("SearchResults").Item(0).InnerText
			Next

			' Cell values are written while editing is allowed, and the grid is left read-only
			' afterwards.
			.AllowEditing = False
			.BringToFront()

			' Only the select button stays visible while search results are shown.
			btnSelect.Visible = True
			btnHistoryNew.Visible = False
			btnHistoryOld.Visible = False
		End With
	End Sub

	''' <summary>
	''' In CLProfile mode the Save button is left untouched. Otherwise it is shown, with Tag "SAVE",
	''' only when both code and company are non-blank after trimming. For example, a code of spaces
	''' with a company of "X" hides it and clears the Tag.
	''' </summary>
	Private Sub txtCompany_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCompany.TextChanged
		'can call the Save routine
		Select Case miMode
			Case FormMode.CLProfile
			Case Else
				If Len(Trim(txtCode.Text)) > 0 AndAlso Len(Trim(txtCompany.Text)) > 0 Then
					cmdSave.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox_G")
					cmdSave.Tag = "SAVE"
					cmdSave.Visible = True
				Else
					cmdSave.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
					cmdSave.Tag = ""
					cmdSave.Visible = False
				End If
		End Select
	End Sub

	''' <summary>
	''' Opening the source list blanks every TextBox and ComboBox held directly in the two group
	''' boxes, then resets tax-exempt to No and empties the history grid. Controls nested deeper, or
	''' of other type names, are left alone.
	''' </summary>
	Private Sub cboSource_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSource.DropDown
		Dim oControl As Control
		For Each oControl In grpCompanyInfo.Controls
			If oControl.GetType.Name = "TextBox" Or oControl.GetType.Name = "ComboBox" Then
				oControl.Text = ""
			End If
		Next oControl
		For Each oControl In grpProfile.Controls
			If oControl.GetType.Name = "TextBox" Or oControl.GetType.Name = "ComboBox" Then
				oControl.Text = ""
			End If
		Next oControl
		optTaxEmptN.Checked = True
		optTaxEmptY.Checked = False
		grdHistory.Clear(C1.Win.C1FlexGrid.ClearFlags.UserData)
		grdHistory.DataSource = Nothing
	End Sub

	''' <summary>
	''' Index 0 and no selection (-1) are ignored. SetUpGrid runs before LoadHistoryDetail so the
	''' history is loaded into the prepared grid.
	''' </summary>
	Private Sub cboSourceCompany_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSourceCompany.SelectionChangeCommitted
		If (cboSourceCompany.SelectedIndex > 0) Then
			SourceCodeID = cboSourceCompany.SelectedValue
			SetUpGrid()
			LoadHistoryDetail()
		End If
	End Sub

	Private Sub cboSource_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSource.SelectionChangeCommitted
		If (cboSource.SelectedIndex > 0) Then
			SourceCodeID = cboSource.SelectedValue
			SetUpGrid()
			LoadHistoryDetail()
		End If
	End Sub

	''' <summary>
	''' Handles CheckedChanged despite its name, so it runs both when Yes becomes checked and when
	''' it becomes unchecked. On uncheck it clears both override texts and sets both discount lists
	''' to index 0. Each override text stays writable only while Yes is checked and its list's value
	''' is 0 or less. For example, with Yes checked, a weekday value of 0 leaves the weekday text
	''' editable, while a value of 5 locks it.
	''' </summary>
	Private Sub rdoOverrideYes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoOverrideYes.CheckedChanged
		If (miMode <> FormMode.CLProfile) Then
			If Not rdoOverrideYes.Checked Then
				txtOverrideWkday.Text = ""
				txtOverrideWkend.Text = ""
				cboDiscountWkDay.SelectedIndex = 0
				cboDiscountWkEnd.SelectedIndex = 0
			End If
			cboDiscountWkDay.Enabled = (rdoOverrideYes.Checked)
			cboDiscountWkEnd.Enabled = (rdoOverrideYes.Checked)
			txtOverrideWkday.ReadOnly = Not (cboDiscountWkDay.SelectedValue <= 0 AndAlso rdoOverrideYes.Checked)
			txtOverrideWkend.ReadOnly = Not (cboDiscountWkEnd.SelectedValue <= 0 AndAlso rdoOverrideYes.Checked)
		End If
	End Sub

	''' <summary>
	''' A positive discount and a typed weekday override are kept mutually exclusive: choosing a
	''' positive value clears and locks the text, and any other value unlocks it.
	''' </summary>
	Private Sub cboDiscountWkDay_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDiscountWkDay.SelectionChangeCommitted
		If cboDiscountWkDay.SelectedValue > 0 Then
			txtOverrideWkday.Text = ""
			txtOverrideWkday.ReadOnly = True
		Else
			txtOverrideWkday.ReadOnly = False
		End If
	End Sub

	''' <summary>
	''' Same rule as the weekday list, applied to the weekend list and text.
	''' </summary>
	Private Sub cboDiscountWkEnd_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDiscountWkEnd.SelectionChangeCommitted
		If cboDiscountWkEnd.SelectedValue > 0 Then
			txtOverrideWkend.Text = ""
			txtOverrideWkend.ReadOnly = True
		Else
			txtOverrideWkend.ReadOnly = False
		End If
	End Sub

	''' <summary>
	''' When No is checked, both lists lose their selection (index -1), the override texts are
	''' cleared, and the texts become read-only through the OrElse.
	''' </summary>
	Private Sub rdoOverrideNo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoOverrideNo.CheckedChanged
		If (miMode <> FormMode.CLProfile) Then
			If (rdoOverrideNo.Checked) Then
				txtOverrideWkday.Text = ""
				txtOverrideWkend.Text = ""
				cboDiscountWkDay.SelectedIndex = -1
				cboDiscountWkEnd.SelectedIndex = -1
			End If
			cboDiscountWkDay.Enabled = Not (rdoOverrideNo.Checked)
			cboDiscountWkEnd.Enabled = Not (rdoOverrideNo.Checked)
			txtOverrideWkday.ReadOnly = cboDiscountWkDay.SelectedValue > 0 OrElse rdoOverrideNo.Checked
			txtOverrideWkend.ReadOnly = cboDiscountWkEnd.SelectedValue > 0 OrElse rdoOverrideNo.Checked
		End If
	End Sub

	''' <summary>
	''' Each tax checkbox pair acts as an exclusive choice. Changing one sets its partner to the
	''' opposite, and the partner's handler then assigns this box the value it already has, so no
	''' further event fires and the chain stops.
	''' </summary>
	Private Sub chkTax6Yes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTax6Yes.CheckedChanged
		If chkTax6Yes.Checked Then chkTax6No.Checked = False _
		Else chkTax6No.Checked = True
	End Sub

	Private Sub chkTax6No_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTax6No.CheckedChanged
		If chkTax6No.Checked Then chkTax6Yes.Checked = False _
		Else chkTax6Yes.Checked = True
	End Sub

	Private Sub chkTax7Yes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTax7Yes.CheckedChanged
		If chkTax7Yes.Checked Then chkTax7No.Checked = False _
		Else chkTax7No.Checked = True
	End Sub

	Private Sub chkTax7No_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTax7No.CheckedChanged
		If chkTax7No.Checked Then chkTax7Yes.Checked = False _
		Else chkTax7Yes.Checked = True
	End Sub

	''' <summary>
	''' Unlike the source combos, an IATA selection rebuilds the grid but does not reload history.
	''' </summary>
	Private Sub cboIATA_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIATA.SelectionChangeCommitted
		If (cboIATA.SelectedIndex > 0) Then
			TravelAgentID = cboIATA.SelectedValue
			SetUpGrid()
		End If
	End Sub

	''' <summary>
	''' Applies only in TAList mode with a visible, non-blank code that already exists. Cancelling
	''' keeps the focus in the box, and the text is cleared. RTrim drops only trailing spaces, and
	''' IATAExists receives the untrimmed text.
	''' </summary>
	Private Sub txtCode_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCode.Validating
		If miMode = FormMode.TAList AndAlso txtCode.Visible AndAlso RTrim(txtCode.Text) <> "" AndAlso Business.Reservation.IATAExists(txtCode.Text) Then
			MsgBox(m_sMsg_IATA_Number_already_exist)
			e.Cancel = True
			txtCode.Text = ""
			txtCode.Focus()
		End If
	End Sub

	''' <summary>
	''' Digits and "." get through; any other key is swallowed by setting Handled.
	''' </summary>
	Private Sub txtOverrideWD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOverrideWD.KeyPress
		If Not IsNumeric(e.KeyChar) AndAlso e.KeyChar <> "." Then
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' Enter moves focus to the next control by sending a Tab keystroke.
	''' </summary>
	Private Sub txtOverrideWD_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOverrideWD.KeyUp
		If e.KeyCode = Keys.Return Then
			SendKeys.Send("{TAB}")
		End If
	End Sub

	Private Sub txtOverrideWE_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOverrideWE.KeyUp
		If e.KeyCode = Keys.Return Then
			SendKeys.Send("{TAB}")
		End If
	End Sub

	''' <summary>
	''' Copies the weekday override into the weekend box only when that box is blank or holds
	''' numeric zero. For example, weekday "89.00" with weekend "0" gives weekend "89.00", while a
	''' weekend of "75" is kept.
	''' </summary>
	Private Sub txtOverrideWD_Leave(sender As Object, e As EventArgs) Handles txtOverrideWD.Leave
		If Trim(txtOverrideWE.Text) = "" OrElse (IsNumeric(txtOverrideWE.Text) AndAlso CDec(txtOverrideWE.Text) = 0) Then
			txtOverrideWE.Text = txtOverrideWD.Text
		End If
	End Sub

	''' <summary>
	''' Records the button's checked state as the pointer enters, before any click changes it.
	''' </summary>
	Private Sub rbCLAllowAll_MouseEnter(sender As System.Object, e As System.EventArgs) Handles rbCLAllowAll.MouseEnter
		bolRBValue = rbCLAllowAll.Checked
	End Sub

	''' <summary>
	''' The pair ends up in the state recorded at MouseEnter, with the partner set to the opposite.
	''' </summary>
	Private Sub rbCLAllowAll_Click(sender As System.Object, e As System.EventArgs) Handles rbCLAllowAll.Click
		rbCLAllowAll.Checked = bolRBValue 'this prevents double clicking on radio from not working
		rbCLAllowRT.Checked = Not bolRBValue
	End Sub

	Private Sub rbCLAllowRT_MouseEnter(sender As System.Object, e As System.EventArgs) Handles rbCLAllowRT.MouseEnter
		bolRBValue = rbCLAllowRT.Checked
	End Sub

	Private Sub rbCLAllowRT_Click(sender As System.Object, e As System.EventArgs) Handles rbCLAllowRT.Click
		rbCLAllowRT.Checked = bolRBValue 'this prevents double clicking on radio from not working
		rbCLAllowAll.Checked = Not bolRBValue
	End Sub

	''' <summary>
	''' The override and tax-exempt pairs use the same MouseEnter/Click capture as the CL allowance
	''' pair, but only in CLProfile mode; in other modes their CheckedChanged handlers govern them.
	''' </summary>
	Private Sub rdoOverrideYes_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoOverrideYes.MouseEnter
		If miMode = FormMode.CLProfile Then bolRBValue = rdoOverrideYes.Checked
	End Sub
	Private Sub rdoOverrideYes_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoOverrideYes.Click
		If miMode = FormMode.CLProfile Then
			rdoOverrideYes.Checked = bolRBValue 'this prevents double clicking on radio from not working
			rdoOverrideNo.Checked = Not bolRBValue
		End If
	End Sub
	Private Sub rdoOverrideNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoOverrideNo.Click
		If miMode = FormMode.CLProfile Then
			rdoOverrideYes.Checked = Not bolRBValue
			rdoOverrideNo.Checked = bolRBValue 'this prevents double clicking on radio from not working
		End If
	End Sub
	Private Sub rdoOverrideNo_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoOverrideNo.MouseEnter
		If miMode = FormMode.CLProfile Then bolRBValue = rdoOverrideNo.Checked
	End Sub
	Private Sub optTaxEmptY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTaxEmptY.Click
		If miMode = FormMode.CLProfile Then
			optTaxEmptY.Checked = bolRBValue
			optTaxEmptN.Checked = Not bolRBValue
		End If
	End Sub
	Private Sub optTaxEmptY_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTaxEmptY.MouseEnter
		If miMode = FormMode.CLProfile Then bolRBValue = optTaxEmptY.Checked
	End Sub
	''' <summary>
	''' Restores the recorded state to No and sets Yes to the opposite, matching the other pairs
	''' that share bolRBValue.
	''' </summary>
	Private Sub optTaxEmptN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTaxEmptN.Click
		If miMode = FormMode.CLProfile Then
			optTaxEmptY.Checked = Not bolRBValue
			optTaxEmptN.Checked = bolRBValue
		End If
	End Sub
	Private Sub optTaxEmptN_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTaxEmptN.MouseEnter
		If miMode = FormMode.CLProfile Then bolRBValue = optTaxEmptN.Checked
	End Sub


#End Region

End Class
