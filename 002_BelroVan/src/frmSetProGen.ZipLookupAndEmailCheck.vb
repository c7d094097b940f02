' Fills the address fields from a postcode when the user leaves either of two postcode boxes, and
' stops the user from leaving an email box that holds a malformed address. Each Leave handler
' first checks the text with IsValidUKZip. If it passes, the handler looks up street and city
' rows; otherwise it looks up city, state and country rows. A single row fills the fields
' directly, and several rows open frmSelectZipCityCountry as a modal picker whose RowNumber picks
' the row. The two Leave handlers share the same logic but write to different controls.
Option Compare Text

Imports BelroVan.Business.Utility


Partial Public Class frmSetProGen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An empty postcode box skips all lookups, so the fields keep whatever they held before.
    ''' </summary>
    Private Sub txtZip2_Leave(sender As Object, e As EventArgs) Handles txtZip2.Leave
        If (txtZip2.TextLength > 0) Then

            Dim dt As DataTable

            ' UK branch: fills the two street lines, the city and the country, and clears the
            ' state box because this branch never sets a state.
            If IsValidUKZip(txtZip2.Text) Then

                dt = GetCityStreetByUKZip(txtZip2.Text)

                txtState1.Text = ""

                ' A Nothing or empty result changes nothing apart from the state box already
                ' cleared, and the focus stays where it is.
                If (Not dt Is Nothing AndAlso dt.Rows.Count <> 0) Then

                    If (dt.Rows.Count = 1) Then

                        ' Both IIf branches give the same text, so the box takes the column value
                        ' as it stands; IIf evaluates both arguments, so the column is read even
                        ' when it is empty.
                        txtAddr3.Text = IIf(CStr(dt.Rows(0)("Addr1")) = "", "", CStr(dt.Rows(0)("Addr1")))
                        txtCity2.Text = IIf(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City")))
                        txtAddr4.Text = IIf(CStr(dt.Rows(0)("Addr2")) = "", "", CStr(dt.Rows(0)("Addr2")))
                        ' Every UK match sets the country combo to the fixed value 159, not to a
                        ' value read from the row.
                        cboCountry2.SelectedValue = 159

                    ElseIf (dt.Rows.Count > 1) Then

                        ' Any exception from the picker or from reading the rows is swallowed, and
                        ' the fields keep whatever was assigned before the exception.
                        Try
                            Using frm As Controls.frmSelectZipCityCountry = New Controls.frmSelectZipCityCountry
                            frm.DT = dt
                            frm.ShowDialog()

                            ' A negative RowNumber leaves all fields untouched; otherwise it
                            ' indexes dt directly, so a RowNumber of 2 reads the third row.
                            If frm.RowNumber >= 0 Then

                                txtAddr3.Text = IIf(CStr(dt.Rows(frm.RowNumber)("Addr1")) = "", "", CStr(dt.Rows(frm.RowNumber)("Addr1")))
                                txtCity2.Text = IIf(CStr(dt.Rows(frm.RowNumber)("City")) = "", "", CStr(dt.Rows(frm.RowNumber)("City")))
                                txtAddr4.Text = IIf(CStr(dt.Rows(frm.RowNumber)("Addr2")) = "", "", CStr(dt.Rows(frm.RowNumber)("Addr2")))
                                cboCountry2.SelectedValue = 159
                            End If
                            End Using
                        Catch ex As Exception

                        End Try
                    End If


                    ' Runs for any non-empty UK result, even if the picker was dismissed without a
                    ' choice, and puts the caret at the start of the first street line.
                    txtAddr3.Focus()
                    txtAddr3.SelectionStart = 0


                    Return
                End If
            Else
                ' Non-UK branch: sets no street lines and does not move the focus; a result with
                ' zero rows changes nothing.
                dt = GetCityStateCountryByZip(txtZip2.Text)
                If dt.Rows.Count = 1 Then
                    txtCity2.Text = IIf(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City")))
                    txtState1.Text = IIf(CStr(dt.Rows(0)("State")) = "", "", CStr(dt.Rows(0)("State")))
                    ' A CountryID above zero is used as it is, and anything else becomes 0, so a
                    ' CountryID of -1 selects 0.
                    cboCountry2.SelectedValue = IIf(CInt(dt.Rows(0)("CountryID")) > 0, CInt(dt.Rows(0)("CountryID")), 0)
                ElseIf dt.Rows.Count > 1 Then
                    Try
                        Using frm As Controls.frmSelectZipCityCountry = New Controls.frmSelectZipCityCountry
                        frm.DT = dt
                        frm.ShowDialog()

                        If frm.RowNumber >= 0 Then
                            txtCity2.Text = IIf(CStr(dt.Rows(frm.RowNumber)("City")) = "", "", CStr(dt.Rows(frm.RowNumber)("City")))
                            txtState1.Text = IIf(CStr(dt.Rows(frm.RowNumber)("State")) = "", "", CStr(dt.Rows(frm.RowNumber)("State")))
                            cboCountry2.SelectedValue = IIf(CInt(dt.Rows(frm.RowNumber)("CountryID")) > 0, CInt(dt.Rows(frm.RowNumber)("CountryID")), 0)
                        End If

                        End Using
                    Catch ex As Exception

                    End Try
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same flow as txtZip2_Leave, but it writes to txtAddr5, txtAddr6, txtCity3, txtState2 and
    ''' cboCountry3.
    ''' </summary>
    Private Sub txtZip3_Leave(sender As Object, e As EventArgs) Handles txtZip3.Leave
        If (txtZip3.TextLength > 0) Then

            Dim dt As DataTable

            If IsValidUKZip(txtZip3.Text) Then

                dt = GetCityStreetByUKZip(txtZip3.Text)

                txtState2.Text = ""

                If (Not dt Is Nothing AndAlso dt.Rows.Count <> 0) Then

                    If (dt.Rows.Count = 1) Then

                        txtAddr5.Text = IIf(CStr(dt.Rows(0)("Addr1")) = "", "", CStr(dt.Rows(0)("Addr1")))

                        txtCity3.Text = IIf(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City")))

                        txtAddr6.Text = IIf(CStr(dt.Rows(0)("Addr2")) = "", "", CStr(dt.Rows(0)("Addr2")))

                        cboCountry3.SelectedValue = 159

                    ElseIf (dt.Rows.Count > 1) Then

                        Try
                            Using frm As Controls.frmSelectZipCityCountry = New Controls.frmSelectZipCityCountry
                            frm.DT = dt
                            frm.ShowDialog()

                            If frm.RowNumber >= 0 Then

                                txtAddr5.Text = IIf(CStr(dt.Rows(frm.RowNumber)("Addr1")) = "", "", CStr(dt.Rows(frm.RowNumber)("Addr1")))

                                txtCity3.Text = IIf(CStr(dt.Rows(frm.RowNumber)("City")) = "", "", CStr(dt.Rows(frm.RowNumber)("City")))

                                txtAddr6.Text = IIf(CStr(dt.Rows(frm.RowNumber)("Addr2")) = "", "", CStr(dt.Rows(frm.RowNumber)("Addr2")))

                                cboCountry3.SelectedValue = 159

                            End If


                            End Using
                        Catch ex As Exception

                        End Try

                    End If

                    ' Moves the focus to the first street line of this address block once a UK
                    ' lookup has returned rows.
                    txtAddr5.Focus()
                    txtAddr5.SelectionStart = 0


                    Return
                End If
            Else
                dt = GetCityStateCountryByZip(txtZip3.Text)
                ' One row fills the fields directly; several rows go through the picker, as in the
                ' txtZip2 handler.
                If dt.Rows.Count = 1 Then
                    txtCity3.Text = IIf(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City")))
                    txtState2.Text = IIf(CStr(dt.Rows(0)("State")) = "", "", CStr(dt.Rows(0)("State")))
                    cboCountry3.SelectedValue = IIf(CInt(dt.Rows(0)("CountryID")) > 0, CInt(dt.Rows(0)("CountryID")), 0)
                ElseIf dt.Rows.Count > 1 Then
                    Try
                        Using frm As Controls.frmSelectZipCityCountry = New Controls.frmSelectZipCityCountry
                        frm.DT = dt
                        frm.ShowDialog()

                        If frm.RowNumber >= 0 Then
                            txtCity3.Text = IIf(CStr(dt.Rows(frm.RowNumber)("City")) = "", "", CStr(dt.Rows(frm.RowNumber)("City")))
                            txtState2.Text = IIf(CStr(dt.Rows(frm.RowNumber)("State")) = "", "", CStr(dt.Rows(frm.RowNumber)("State")))
                            cboCountry3.SelectedValue = IIf(CInt(dt.Rows(frm.RowNumber)("CountryID")) > 0, CInt(dt.Rows(frm.RowNumber)("CountryID")), 0)
                        End If
                        End Using
                    Catch ex As Exception

                    End Try
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Handles both email boxes, using sender to tell which one is being validated; an empty box
    ''' always passes.
    ''' </summary>
    Private Sub txtEmail_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtEmail.Validating, txtEmail2.Validating
        If (CType(sender, TextBox).Text <> "") Then
            If IsValidEMail(CType(sender, TextBox).Text) = False Then
                ' The focus is returned to the failing box before the message box is shown, so the
                ' user is back in the right field once it closes.
                CType(sender, TextBox).Focus()
                MsgBox(m_sMsg_22_Invalid_Email_Address, vbInformation)
                ' Cancelling the validation keeps the focus in the box until the address passes
                ' IsValidEMail or the box is cleared.
                e.Cancel = True
            End If
        End If
    End Sub

End Class
