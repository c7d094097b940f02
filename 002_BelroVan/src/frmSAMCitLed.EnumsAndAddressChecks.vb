' Fills the billing address from a postal code lookup when the zip box loses focus, and shows a
' picker dialog when several rows match. Codes that IsValidUKZip accepts take a street-level
' lookup; any other text takes a city, state and country lookup. When the state box loses focus,
' its handler then sets the billing country from the zip or the state. The email box's validating
' handler keeps focus in place until the address is empty or valid. Option Compare Text makes the
' string comparisons in this file case-insensitive.
Option Compare Text

Imports Autofac
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1TrueDBGrid
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business
Imports BelroVan.Components
Imports BelroVan.Controls
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services

Partial Public Class frmSAMCitLed
    Inherits System.Windows.Forms.Form

#Region " Member Variables "

    ''' <summary>
    ''' Integer codes for the outcome of a delete, numbered from zero.
    ''' </summary>
    Private Enum eDeleteResult As Integer
        DELETED = 0
        CANCELED = 1
        UNKNOWN_ERROR = 2
    End Enum

    ''' <summary>
    ''' Three form states, told apart by whether a source is selected and whether it is being
    ''' updated.
    ''' </summary>
    Private Enum eFormMode As Integer
        BROWSE_NO_SOURCE_SELECTED = 0
        BROWSE_SOURCE_SELECTED = 1
        UPDATE_SOURCE_SELECTED = 2
    End Enum

#End Region

#Region "Control Events "

    ''' <summary>
    ''' Nothing happens when the zip box is empty.
    ''' </summary>
    Private Sub txtBillZip_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBillZip.Leave
        Dim dt As DataTable
        Dim uform As BelroVan.Controls.frmSelectZipCityCountry
        If txtBillZip.TextLength > 0 Then
            If (BelroVan.Business.Utility.IsValidUKZip(txtBillZip.Text)) Then

                dt = BelroVan.Business.Utility.GetCityStreetByUKZip(txtBillZip.Text)
                ' State is cleared before the lookup, so a state left over from an earlier code
                ' does not remain when the street lookup finds no row.
                txtState1.Text = ""
                If Not dt Is Nothing Then
                    ' A count used as a condition is True when nonzero, so with zero rows the
                    ' fields and focus are left untouched.
                    If dt.Rows.Count Then
                        If dt.Rows.Count = 1 Then


                            ' IIf evaluates both of its arguments, so the CStr conversion always
                            ' runs, and the result equals the column text in either case.
                            txtBillAddress1.Text = IIf(CStr(dt.Rows(0)("Addr1")) = "", "", CStr(dt.Rows(0)("Addr1")))

                            txtBillCity.Text = IIf(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City")))
                            txtBillAddress2.Text = IIf(CStr(dt.Rows(0)("Addr2")) = "", "", CStr(dt.Rows(0)("Addr2")))
                            ' Every match on the street-lookup path sets the country to value 159.
                            cboBillCountry.SelectedValue = 159
                        ElseIf dt.Rows.Count > 1 Then
                            ' With several rows, the picker dialog reports the chosen RowNumber,
                            ' and a negative value leaves the fields unchanged. Any exception is
                            ' shown in a message box, and Finally disposes the dialog.
                            Try
                                'use dialog box to display records and let user select the correct city
                                uform = New BelroVan.Controls.frmSelectZipCityCountry
                                uform.DT = dt
                                uform.ShowDialog()
                                If uform.RowNumber >= 0 Then
                                    txtBillAddress1.Text = IIf(CStr(dt.Rows(uform.RowNumber)("Addr1")) = "", "", CStr(dt.Rows(uform.RowNumber)("Addr1")))
                                    txtBillCity.Text = IIf(CStr(dt.Rows(uform.RowNumber)("City")) = "", "", CStr(dt.Rows(uform.RowNumber)("City")))
                                    txtBillAddress2.Text = IIf(CStr(dt.Rows(uform.RowNumber)("Addr2")) = "", "", CStr(dt.Rows(uform.RowNumber)("Addr2")))
                                    cboBillCountry.SelectedValue = 159
                                End If
                            Catch ex As Exception
                                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                            Finally
                                If uform IsNot Nothing Then uform.Dispose()
                            End Try


                        End If
                        ' Focus goes to the first address line after any non-empty result, with
                        ' the caret at the start.
                        txtBillAddress1.Focus()
                        txtBillAddress1.SelectionStart = 0
                    End If
                End If
            Else

                dt = BelroVan.Business.Utility.GetCityStateCountryByZip(txtBillZip.Text)
                If dt.Rows.Count = 1 Then

                    txtBillCity.Text = IIf(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City")))
                    txtState1.Text = IIf(CStr(dt.Rows(0)("State")) = "", "", CStr(dt.Rows(0)("State")))
                    ' A CountryID above zero is used as it is, and anything else becomes 0. For
                    ' example, 42 stays 42 and -1 gives 0.
                    cboBillCountry.SelectedValue = IIf(CInt(dt.Rows(0)("CountryID")) > 0, CInt(dt.Rows(0)("CountryID")), 0)

                ElseIf dt.Rows.Count > 1 Then
                    Try
                        'use dialog box to display records and let user select the correct city
                        uform = New BelroVan.Controls.frmSelectZipCityCountry
                        uform.DT = dt
                        uform.ShowDialog()
                        If uform.RowNumber >= 0 Then
                            txtBillCity.Text = IIf(CStr(dt.Rows(uform.RowNumber)("City")) = "", "", CStr(dt.Rows(uform.RowNumber)("City")))
                            txtState1.Text = IIf(CStr(dt.Rows(uform.RowNumber)("State")) = "", "", CStr(dt.Rows(uform.RowNumber)("State")))
                            cboBillCountry.SelectedValue = IIf(CInt(dt.Rows(uform.RowNumber)("CountryID")) > 0, CInt(dt.Rows(uform.RowNumber)("CountryID")), 0)
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                    Finally
                        If uform IsNot Nothing Then uform.Dispose()
                    End Try


                End If

                ' Focus moves to the city box whatever the row count, including zero.
                txtBillCity.Focus()
            End If
        End If
    End Sub

    Private Sub txtState1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtState1.Leave
        ' Runs only while m_bFormHasFocus is set and the state is not blank.
        If m_bFormHasFocus Then
            If Trim(txtState1.Text) <> "" Then
                ' Country 31 is chosen when the zip is seven characters long and passes the
                ' Canadian check, or when the state passes its Canadian check. Otherwise the
                ' country becomes 1, but only if no positive country value is already selected.
                If txtBillZip.Text.Length = 7 AndAlso BelroVan.Business.Utility.IsValidCanadianZip(txtBillZip.Text) Then
                    cboBillCountry.SelectedValue = 31
                ElseIf BelroVan.Business.Utility.IsValidCanadianState(txtState1.Text) Then
                    cboBillCountry.SelectedValue = 31
                ElseIf (cboBillCountry.SelectedValue <= 0) Then
                    cboBillCountry.SelectedValue = 1
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Empty text passes. Invalid text puts focus back on the box, shows
    ''' m_sMsg_Invalid_Email_Address and sets e.Cancel, so focus cannot leave until the text is
    ''' corrected or cleared.
    ''' </summary>
    Private Sub txtEmail_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEmail.Validating
        If CType(sender, System.Windows.Forms.TextBox).Text <> "" Then
            If Not BelroVan.Business.Utility.IsValidEMail(CType(sender, System.Windows.Forms.TextBox).Text) Then
                CType(sender, System.Windows.Forms.TextBox).Focus()
                MsgBox(m_sMsg_Invalid_Email_Address, MsgBoxStyle.Information)
                e.Cancel = True
            End If
        End If
    End Sub

#End Region

End Class
