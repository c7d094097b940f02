' Event handlers for a multi-purpose profile form, whose behaviour partly depends on miMode. They
' show a pending message from the rate grid and fill address fields from a postal-code lookup.
' They move focus and insert dashes while phone and fax parts are typed, and infer the country
' from the state or postal code. They also validate weekday and weekend override amounts, write
' them into future rate-grid rows and save them, and reset fields for a new source or travel-agent
' code. btnNewSource_Click and txtCode_TextChanged both set cmdSave's visibility, so whichever
' runs last decides whether Save shows. Option Compare Text makes every string comparison here
' case-insensitive.
Option Compare Text
Imports IdParser
Partial Public Class frmFroResMulti
    Inherits System.Windows.Forms.Form
#Region "Declarations"

#End Region


    ''' <summary>
    ''' Works only in PendingMessage mode. In that mode the grid rows hold messages: column 1 is the
    ''' posted date, 2 the text, 3 the author and 7 the read date. Any exception is caught and
    ''' ignored, and Finally still disposes the dialog.
    ''' </summary>
    Private Sub grdRate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRate.DoubleClick
        ' Created before Try so Finally can dispose it on every path, including when no dialog is
        ' shown.
        Dim oForm = New frmFroPBXReadMsg()
        Try
            Select Case miMode
                Case FormMode.PendingMessage

                    ' Row 0 is the grid's header row, so a double-click there, or on a grid with
                    ' no data rows, does nothing.
                    If grdRate.Row > 0 Then
                        If grdRate.Rows.Count > 1 Then
                            If Len(Trim(grdRate(grdRate.Row, 2))) > 0 Then
                                oForm.EnteredBy = grdRate(grdRate.Row, 3)
                                oForm.Message = grdRate(grdRate.Row, 2)
                                ' The posted date is rebuilt from its short date and short time
                                ' strings and parsed back, which drops seconds under the usual
                                ' short time pattern: 3:45:27 PM becomes 3:45 PM.
                                oForm.PostedDate = CDate(CDate(grdRate(grdRate.Row, 1)).ToShortDateString() & " " & CDate(grdRate(grdRate.Row, 1)).ToShortTimeString())
                                ' DBNull, an empty string and numeric zero all show the unread
                                ' text. IsDate is tested before Convert.ToInt32, so a date string
                                ' never reaches the integer conversion. A value that is neither a
                                ' date nor an integer throws and is caught below, so no dialog
                                ' appears.
                                If grdRate(grdRate.Row, 7) Is Convert.DBNull Then
                                    oForm.ReadDateText = m_sMsg_0x051b6154_UNREAD
                                ElseIf grdRate(grdRate.Row, 7).ToString().Length = 0 Then
                                    oForm.ReadDateText = m_sMsg_0x051b6154_UNREAD
                                ElseIf IsDate(grdRate(grdRate.Row, 7)) Then
                                    oForm.ReadDateText = CDate(grdRate(grdRate.Row, 7)).ToShortDateString() & " " & CDate(grdRate(grdRate.Row, 7)).ToShortTimeString()
                                ElseIf Convert.ToInt32(grdRate(grdRate.Row, 7)) = 0 Then
                                    oForm.ReadDateText = m_sMsg_0x051b6154_UNREAD
                                End If

                                oForm.ShowDialog()
                            End If
                        End If
                    End If
            End Select
        Catch ex As Exception

        Finally
            oForm.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' A UK postcode fills street-level fields (Addr1, Addr2, City); any other code fills City,
    ''' State and CountryID. One match is applied directly. Several matches open a chooser, and the
    ''' chosen RowNumber indexes dt.
    ''' </summary>
    Private Sub txtZip_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZip.Leave

        If (txtZip.TextLength > 0) Then
            Dim dt As DataTable

            If (BelroVan.Business.Utility.IsValidUKZip(txtZip.Text)) Then

                dt = BelroVan.Business.Utility.GetCityStreetByUKZip(txtZip.Text)
                ' State is cleared before the result count is checked, so even an unmatched UK
                ' postcode leaves the state blank.
                txtState.Text = ""
                If (dt Is Nothing OrElse dt.Rows.Count = 0) Then
                    ' Leaving here also skips moving focus to txtAdd1.
                    Exit Sub
                End If

                If (dt.Rows.Count = 1) Then

                    txtAdd1.Text = IIf((CStr(dt.Rows(0)("Addr1")) = ""), "", CStr(dt.Rows(0)("Addr1")))
                    txtCity.Text = IIf((CStr(dt.Rows(0)("City")) = ""), "", CStr(dt.Rows(0)("City")))
                    txtAdd2.Text = IIf((CStr(dt.Rows(0)("Addr2")) = ""), "", CStr(dt.Rows(0)("Addr2")))
                    ' Every UK match sets the country to the fixed value 159, whatever the row
                    ' holds.
                    cboCountry.SelectedValue = 159

                ElseIf (dt.Rows.Count > 1) Then

                    Try

                        Using selectZipCityCountry As New BelroVan.Controls.frmSelectZipCityCountry()
                        selectZipCityCountry.DT = dt
                        selectZipCityCountry.ShowDialog()
                        ' A RowNumber below zero means no row was chosen, and the address fields
                        ' keep their current text.
                        If selectZipCityCountry.RowNumber < 0 Then
                        Else
                            txtAdd1.Text = IIf((CStr(dt.Rows(selectZipCityCountry.RowNumber)("Addr1")) = ""), "", CStr(dt.Rows(selectZipCityCountry.RowNumber)("Addr1")))
                            txtCity.Text = IIf((CStr(dt.Rows(selectZipCityCountry.RowNumber)("City")) = ""), "", CStr(dt.Rows(selectZipCityCountry.RowNumber)("City")))
                            txtAdd2.Text = IIf((CStr(dt.Rows(selectZipCityCountry.RowNumber)("Addr2")) = ""), "", CStr(dt.Rows(selectZipCityCountry.RowNumber)("Addr2")))
                            cboCountry.SelectedValue = 159
                        End If
                        ' A form shown with ShowDialog is not disposed when closed, so Using
                        ' disposes it.
                        End Using

                    Catch ex As Exception
                        ' A lookup or dialog error is shown as a warning, and the handler still
                        ' goes on to move focus.
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation)

                    End Try

                End If

                ' After a UK lookup the caret goes to the start of the first address line; the
                ' other path sends focus to the city instead.
                txtAdd1.Focus()
                txtAdd1.SelectionStart = 0
            Else
                dt = BelroVan.Business.Utility.GetCityStateCountryByZip(txtZip.Text)

                If (dt.Rows.Count = 1) Then

                    txtCity.Text = IIf((CStr(dt.Rows(0)("City")) = ""), "", CStr(dt.Rows(0)("City")))
                    txtState.Text = IIf((CStr(dt.Rows(0)("State")) = ""), "", CStr(dt.Rows(0)("State")))
                    ' A CountryID above zero is selected; zero or less gives 0, so CountryID -1
                    ' yields SelectedValue 0.
                    cboCountry.SelectedValue = IIf(CInt(dt.Rows(0)("CountryID")) > 0, CInt(dt.Rows(0)("CountryID")), 0)
                ElseIf (dt.Rows.Count > 1) Then
                    Try
                        Using selectZipCityCountry As New BelroVan.Controls.frmSelectZipCityCountry()
                        selectZipCityCountry.DT = dt
                        selectZipCityCountry.ShowDialog()
                        If selectZipCityCountry.RowNumber < 0 Then
                        Else
                            txtCity.Text = IIf((CStr(dt.Rows(selectZipCityCountry.RowNumber)("City")) = ""), "", CStr(dt.Rows(selectZipCityCountry.RowNumber)("City")))
                            txtState.Text = IIf((CStr(dt.Rows(selectZipCityCountry.RowNumber)("State")) = ""), "", CStr(dt.Rows(selectZipCityCountry.RowNumber)("State")))
                            cboCountry.SelectedValue = IIf(CInt(dt.Rows(selectZipCityCountry.RowNumber)("CountryID")) > 0, CInt(dt.Rows(selectZipCityCountry.RowNumber)("CountryID")), 0)
                        End If
                        End Using
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation)

                    End Try

                End If

                txtCity.Focus()
            End If

        End If

    End Sub

    ''' <summary>
    ''' KeyUp fires after the text has changed, so the length counts the key just typed. Three
    ''' trimmed numeric characters move focus forward in tab order, so "044" advances but "04a" does
    ''' not.
    ''' </summary>
    Private Sub txtCountryCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCountryCode.KeyUp

        If (Len(Trim(txtCountryCode.Text)) = 3) Then
            If (IsNumeric(Trim(txtCountryCode.Text))) Then
                Dim oControl As Control = Me.GetNextControl(txtCountryCode, True)
                If oControl.CanFocus Then
                    oControl.Focus()
                End If
            End If
        End If


    End Sub

    Private Sub txtAreaCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAreaCode.KeyUp
        ' Same auto-advance as the country code, with the required length taken from
        ' iTelephonePart1.
        If (Len(Trim(txtAreaCode.Text)) = BelroVan.Business.Globals.VM_App.iTelephonePart1) Then
            If (IsNumeric(Trim(txtAreaCode.Text))) Then
                Dim oControl As Control = Me.GetNextControl(txtAreaCode, True)
                If oControl.CanFocus Then
                    oControl.Focus()
                End If
            End If
        End If

    End Sub

    Private Sub txtTelephone_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTelephone.KeyUp
        Dim keyAsc As Integer = e.KeyValue
        ' Keys 8 and 46 are Backspace and Delete. Suppose iTelephonePart2 is 3: backspacing "555-"
        ' leaves "555", and this trims it to "55". Without the trim, the check below would
        ' immediately send "-" again, and the dash could never be deleted.
        If (keyAsc = 8 Or keyAsc = 46) Then
            If (Len(Trim(txtTelephone.Text)) = BelroVan.Business.Globals.VM_App.iTelephonePart2) Then
                txtTelephone.Text = Microsoft.VisualBasic.Left(txtTelephone.Text, (Len(txtTelephone.Text) - 1))
                ' Puts the caret at the end after the text is replaced.
                txtTelephone.Select(txtTelephone.TextLength, 0)
            End If
        End If
        If (Len(Trim(txtTelephone.Text)) = BelroVan.Business.Globals.VM_App.iTelephonePart2) Then
            If (IsNumeric(Trim(txtTelephone.Text))) Then
                ' SendKeys queues the dash as keyboard input to the focused control, so it arrives
                ' like a typed character. A trimmed numeric length equal to iTelephonePart2
                ' triggers it.
                SendKeys.Send("-")
            End If
        End If
    End Sub

    Private Sub txtFCountryCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFCountryCode.KeyUp
        ' Same three-digit auto-advance as txtCountryCode_KeyUp, for the fax number.
        If (Len(Trim(txtFCountryCode.Text)) = 3) Then
            If (IsNumeric(Trim(txtFCountryCode.Text))) Then
                Dim oControl As Control = Me.GetNextControl(txtFCountryCode, True)
                If oControl.CanFocus Then
                    oControl.Focus()
                End If
            End If
        End If

    End Sub

    Private Sub txtFAreaCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFAreaCode.KeyUp

        ' Same auto-advance as txtAreaCode_KeyUp, for the fax area code.
        If (Len(Trim(txtFAreaCode.Text)) = BelroVan.Business.Globals.VM_App.iTelephonePart1) Then
            If (IsNumeric(Trim(txtFAreaCode.Text))) Then
                Dim oControl As Control = Me.GetNextControl(txtFAreaCode, True)
                If oControl.CanFocus Then
                    oControl.Focus()
                End If
            End If
        End If

    End Sub

    Private Sub txtFax_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFax.KeyUp
        Dim keyAsc As Integer = e.KeyValue
        ' Same Backspace/Delete trim and dash insertion as txtTelephone_KeyUp, applied to the fax
        ' field.
        If (keyAsc = 8 Or keyAsc = 46) Then
            If (Len(Trim(txtFax.Text)) = BelroVan.Business.Globals.VM_App.iTelephonePart2) Then
                txtFax.Text = Microsoft.VisualBasic.Left(txtFax.Text, (Len(txtFax.Text) - 1))
                txtFax.Select(txtFax.TextLength, 0)
            End If
        End If
        If (Len(Trim(txtFax.Text)) = BelroVan.Business.Globals.VM_App.iTelephonePart2) Then
            If (IsNumeric(Trim(txtFax.Text))) Then
                SendKeys.Send("-")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs only when a state is entered. A valid 7-character postal code, or a state accepted by
    ''' IsValidCanadianState, sets country 31 and stops. Otherwise country 1 is set only when no
    ''' positive country is already selected.
    ''' </summary>
    Private Sub txtState_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtState.Leave
        If (Trim(txtState.Text) <> "") Then

            ' The length check comes first, so the postal-code validator only sees 7-character
            ' values.
            If (txtZip.Text.Length = 7) Then
                If (BelroVan.Business.Utility.IsValidCanadianZip(txtZip.Text)) Then
                    cboCountry.SelectedValue = 31
                    Exit Sub
                End If
            End If

            If (BelroVan.Business.Utility.IsValidCanadianState(txtState.Text)) Then
                cboCountry.SelectedValue = 31
                Exit Sub
            End If

            If (cboCountry.SelectedValue <= 0) Then
                cboCountry.SelectedValue = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both amounts are checked before the grid changes. A blank box becomes "0.00". A non-numeric
    ''' value, one above 99999999.99, or one with more than two decimals clears its box, shows a
    ''' message, takes focus and stops, so nothing is written or saved. The weekend box is checked
    ''' only after the weekday box passes.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click

        If (Len(Trim(txtOverrideWD.Text)) > 0) Then
            If Not IsNumeric(txtOverrideWD.Text) Then
                txtOverrideWD.Text = ""
                MsgBox(m_sMsg_0x110f7570_Please_reenter)
                txtOverrideWD.Focus()
                Exit Sub
            End If
            If (CDbl(CDec(txtOverrideWD.Text)) > 99999999.99) Then
                txtOverrideWD.Text = ""
                MsgBox(m_sMsg_Amount_must_not_be_greate)
                txtOverrideWD.Focus()
                Exit Sub
            ElseIf (CDec(txtOverrideWD.Text) - CDec(Format(CDec(txtOverrideWD.Text), "0.00")) <> 0) Then
                txtOverrideWD.Text = ""
                MsgBox(m_sMsg_Amount_must_have_no_more)
                txtOverrideWD.Focus()
                Exit Sub
            End If
        Else
            ' The blank default lets the CDec calls in the loop below succeed.
            txtOverrideWD.Text = "0.00"
        End If

        If (Len(Trim(txtOverrideWE.Text)) > 0) Then
            If Not IsNumeric(txtOverrideWE.Text) Then
                txtOverrideWE.Text = ""
                MsgBox(m_sMsg_0x110f7570_Please_reenter)
                txtOverrideWE.Focus()
                Exit Sub
            End If
            If (CDbl(CDec(txtOverrideWE.Text)) > 99999999.99) Then
                txtOverrideWE.Text = ""
                MsgBox(m_sMsg_Amount_must_not_be_greate)
                txtOverrideWE.Focus()
                Exit Sub
            ElseIf (CDec(txtOverrideWE.Text) - CDec(Format(CDec(txtOverrideWE.Text), "0.00")) <> 0) Then
                txtOverrideWE.Text = ""
                MsgBox(m_sMsg_Amount_must_have_no_more)
                txtOverrideWE.Focus()
                Exit Sub
            End If
        Else
            txtOverrideWE.Text = "0.00"
        End If

        ' Time is stripped, so rows dated today or later get column 6 overwritten, and earlier
        ' rows keep their amounts. Row 0, the header, is skipped. IsWeekEnd on the row's date
        ' picks the weekend or weekday amount.
        Dim xDefaultDate As Date = BelroVan.Business.Utility.AccountingTimeStamp().Date
        Dim i As Integer
        For i = 1 To grdRate.Rows.Count - 1
            If (CDate(grdRate(i, 1)) >= xDefaultDate) Then
                If (BelroVan.Business.Utility.IsWeekEnd(CDate(grdRate(i, 1)))) Then
                    grdRate(i, 6) = CDec(txtOverrideWE.Text)
                Else
                    grdRate(i, 6) = CDec(txtOverrideWD.Text)
                End If
            End If
        Next
        ' Runs after every eligible row holds its new amount.
        SaveOverrideData(0)
    End Sub

    ''' <summary>
    ''' Switches to entry of a new code: the pickers are hidden, txtCode is shown, and the mode's
    ''' group boxes are cleared. Only direct TextBox and ComboBox children are cleared. The exact
    ''' type name is compared, so derived types such as MaskedTextBox and controls inside nested
    ''' containers keep their text. Other modes only change visibility.
    ''' </summary>
    Private Sub btnNewSource_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewSource.Click
        Dim ctrl As System.Windows.Forms.Control

        cboSource.Visible = False
        cboIATA.Visible = False
        txtCode.Visible = True
        btnNewSource.Visible = False
        cboSourceCompany.Visible = False
        Select Case miMode
            Case FormMode.SourceCodeProfile
                txtCompany.Visible = True
                System.Windows.Forms.Form.ActiveForm.Text = m_sMsg_Add_Company_Profile
                For Each ctrl In grpCompanyInfo.Controls
                    If ctrl.GetType().Name = "TextBox" Or ctrl.GetType().Name = "ComboBox" Then
                        ctrl.Text = ""
                    End If
                Next

                For Each ctrl In grpProfile.Controls
                    If ctrl.GetType().Name = "TextBox" Or ctrl.GetType().Name = "ComboBox" Then
                        ctrl.Text = ""
                    End If
                Next
                rdoOverrideYes.Checked = False
                optTaxEmptY.Checked = False
                optTaxEmptN.Checked = True

                ' The history grid loses only its content and keeps its layout; the search grid is
                ' cleared completely. Both are then unbound.
                grdHistory.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                grdHistory.DataSource = Nothing
                grdSearch.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
                grdSearch.DataSource = Nothing

                ' The lookup button appears only when the service is enabled and mIsLormeRel is
                ' False.
                btnBW_WS_LU.Visible = (BelroVan.Business.TwoWay.IsWSEnabled() AndAlso mIsLormeRel = False)

                ' With CRZalriTro2 set the code is generated, so the cursor goes straight to the
                ' company name.
                If BelroVan.Business.Globals.LicenseKey.CRZalriTro2 Then
                    ' When CRZalriTro2 is set, the code is generated with argument 8 instead of
                    ' being typed.
                    txtCode.Text = BelroVan.Business.Reservation.GetNewCompanyCode(8)
                    txtCompany.Focus()
                End If

            Case FormMode.TAList
                For Each ctrl In grpCompanyInfo.Controls
                    If ctrl.GetType().Name = "TextBox" Or ctrl.GetType().Name = "ComboBox" Then
                        ctrl.Text = ""
                    End If
                Next
                For Each ctrl In grpTA.Controls
                    If ctrl.GetType().Name = "TextBox" Or ctrl.GetType().Name = "ComboBox" Then
                        ctrl.Text = ""
                    End If
                Next
                For Each ctrl In grpCommission.Controls
                    If ctrl.GetType().Name = "TextBox" Or ctrl.GetType().Name = "ComboBox" Then
                        ctrl.Text = ""
                    End If
                Next
                Me.Text = m_sMsg_Add_Travel_Agent_Profile
                ' Travel-agent mode enables its tax and commission fields and defaults both the
                ' 1099 and incentive options to No.
                opt1099N.Enabled = True
                opt1099Y.Enabled = True
                txtFedID.Enabled = True
                cboTAType.Enabled = True
                optIncentiveN.Enabled = True
                optIncentiveY.Enabled = True
                txtComm.Enabled = True
                opt1099N.Checked = True
                opt1099Y.Checked = False
                optIncentiveN.Checked = True
                optIncentiveY.Checked = False
                ' Puts txtCode above any control that overlaps it.
                txtCode.BringToFront()
        End Select
        ' Save shows in every mode here, but txtCode_TextChanged can hide it again as the code is
        ' edited.
        cmdSave.Visible = True
    End Sub

    ''' <summary>
    ''' Outside CLProfile, Save is visible with the save image and Tag "SAVE" only when both code
    ''' and company are non-blank. Otherwise it shows the OK image, has an empty Tag and is hidden.
    ''' Only code edits trigger this check, so typing the company alone does not.
    ''' </summary>
    Private Sub txtCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCode.TextChanged
        Select Case miMode
            Case FormMode.CLProfile
            Case Else
                If (Len(Trim(txtCode.Text)) > 0 And Len(Trim(txtCompany.Text)) > 0) Then
                    cmdSave.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox_G")
                    cmdSave.Tag = "SAVE"
                    cmdSave.Visible = True
                Else
                    cmdSave.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
                    cmdSave.Tag = ""
                    cmdSave.Visible = False
                End If
        End Select
    End Sub

End Class
