' Handles the Leave and KeyUp events of the address and contact phone and fax boxes. Leaving the
' postcode box looks up address parts and fills them in; leaving the state box picks a country;
' and the phone-part boxes either move focus on or type a dash once a part is full. When a lookup
' returns several rows, a frmSelectZipCityCountry dialog chooses one through its DT and RowNumber
' members. Country is set through cboCountry.SelectedValue, with fixed ids or the CountryID
' column. Option Compare Text makes the string comparisons here ignore case.
Option Compare Text

Imports BelroVan.Business.Utility
Imports BelroVan.Business.Globals
Imports BelroVan.Business.SearchService
Imports BelroVan.Business.ContactService
Imports BelroVan.Business.CustomerService
Imports BelroVan.Business.AccountService
Imports BelroVan.Business.AccountTrainingService
Imports BelroVan.Business.SystemObjectService
Imports BelroVan.Business.ValidationFramework
Imports BelroVan.Controls
Imports System.Convert
Imports BelroVan.Data.Constants.ParameterName
Imports VM = BelroVan.Data.Constants.ValueMember
Imports DM = BelroVan.Data.Constants.DisplayMember
Imports System.Web

Partial Public Class frmAccTra_Home
    Inherits System.Windows.Forms.Form

#Region "Partial Class"

    ''' <summary>
    ''' Lists the form's modes with explicit values 0, 1 and 2, so a mode converts to and from
    ''' Integer directly.
    ''' </summary>
    Private Enum eMode As Integer
        LOOKUP = 0
        MODIFY = 1
        INSERT = 2
    End Enum

#End Region
#Region " Windows Form Designer generated code "


#End Region
#Region "TextBox"

#Region "txtZip"

    ''' <summary>
    ''' Does nothing when the box is empty. A postcode that passes IsValidUKZip goes to the UK
    ''' lookup, which fills Addr1, City and Addr2. Any other postcode goes to the general lookup,
    ''' which fills City, State and the country.
    ''' </summary>
    Private Sub txtZip_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZip.Leave
        Dim DTzip As DataTable
        Dim frmZip As frmSelectZipCityCountry

        If txtZip.TextLength > 0 Then

            If IsValidUKZip(txtZip.Text) = True Then
                DTzip = GetCityStreetByUKZip(txtZip.Text)
                ' State is cleared before the result is checked, so a UK postcode with no match
                ' still leaves the state empty.
                txtState.Text = ""

                If Not DTzip Is Nothing Then

                    If DTzip.Rows.Count <> 0 Then

                        ' A single row is copied straight in. Two or more rows need the picker,
                        ' and zero rows copies nothing and does not move focus.
                        If DTzip.Rows.Count = 1 Then
                            txtAdd1.Text = IIf(CStr(DTzip.Rows(0)("Addr1")) = "", "", CStr(DTzip.Rows(0)("Addr1")))
                            txtCity.Text = IIf(CStr(DTzip.Rows(0)("City")) = "", "", CStr(DTzip.Rows(0)("City")))
                            txtAdd2.Text = IIf(CStr(DTzip.Rows(0)("Addr2")) = "", "", CStr(DTzip.Rows(0)("Addr2")))
                            cboCountry.SelectedValue = 159
                        ElseIf DTzip.Rows.Count > 1 Then
                            Try
                                frmZip = New frmSelectZipCityCountry
                                frmZip.DT = DTzip
                                frmZip.ShowDialog()
                                ' A negative RowNumber from the dialog means no row was chosen,
                                ' and the fields keep their values. Otherwise RowNumber indexes
                                ' DTzip, which is the same table handed to the dialog.
                                If frmZip.RowNumber >= 0 Then
                                    txtAdd1.Text = IIf(CStr(DTzip.Rows(frmZip.RowNumber)("Addr1")) = "", "", CStr(DTzip.Rows(frmZip.RowNumber)("Addr1")))
                                    txtCity.Text = IIf(CStr(DTzip.Rows(frmZip.RowNumber)("City")) = "", "", CStr(DTzip.Rows(frmZip.RowNumber)("City")))
                                    txtAdd2.Text = IIf(CStr(DTzip.Rows(frmZip.RowNumber)("Addr2")) = "", "", CStr(DTzip.Rows(frmZip.RowNumber)("Addr2")))
                                    cboCountry.SelectedValue = 159
                                End If
                            Catch ex As Exception

                            Finally
                                ' Disposal sits in Finally so the dialog is released even when the
                                ' empty Catch absorbs an exception from showing it or copying a
                                ' row.
                                If frmZip IsNot Nothing Then frmZip.Dispose()
                            End Try
                        End If

                        ' Focus moves to the first address line only when at least one row came
                        ' back.
                        txtAdd1.Focus()
                        txtAdd1.SelectionStart = 0
                    End If
                    Exit Sub
                End If
            Else
                ' Unlike the UK branch, the result is not checked for Nothing here. Zero rows
                ' copies nothing, yet focus still moves to txtCity.
                DTzip = GetCityStateCountryByZip(txtZip.Text)
                If DTzip.Rows.Count = 1 Then
                    txtCity.Text = IIf(CStr(DTzip.Rows(0)("City")) = "", "", CStr(DTzip.Rows(0)("City")))
                    txtState.Text = IIf(CStr(DTzip.Rows(0)("State")) = "", "", CStr(DTzip.Rows(0)("State")))
                    ' A CountryID of 0 or less selects value 0 instead of the stored id.
                    cboCountry.SelectedValue = IIf(CInt(DTzip.Rows(0)("CountryID")) > 0, CInt(DTzip.Rows(0)("CountryID")), 0)
                ElseIf DTzip.Rows.Count > 1 Then
                    Try
                        frmZip = New frmSelectZipCityCountry
                        frmZip.DT = DTzip
                        frmZip.ShowDialog()
                        If frmZip.RowNumber >= 0 Then
                            txtCity.Text = IIf(CStr(DTzip.Rows(frmZip.RowNumber)("City")) = "", "", CStr(DTzip.Rows(frmZip.RowNumber)("City")))
                            txtState.Text = IIf(CStr(DTzip.Rows(frmZip.RowNumber)("State")) = "", "", CStr(DTzip.Rows(frmZip.RowNumber)("State")))
                            cboCountry.SelectedValue = IIf(CInt(DTzip.Rows(frmZip.RowNumber)("CountryID")) > 0, CInt(DTzip.Rows(frmZip.RowNumber)("CountryID")), 0)
                        End If
                    Catch ex As Exception

                    Finally
                        If frmZip IsNot Nothing Then frmZip.Dispose()
                    End Try
                End If
                txtCity.Focus()
            End If
        End If
    End Sub

#End Region
#Region "txtState"

    ''' <summary>
    ''' Runs only for a non-blank state. A country already chosen is overwritten with 31 when either
    ''' the postcode or the state passes the Canadian check. Otherwise it is replaced by 1 only when
    ''' SelectedValue is 0 or less.
    ''' </summary>
    Private Sub txtState_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtState.Leave
        Dim boolState As Boolean
        If Trim(txtState.Text) <> "" Then
            ' AndAlso means IsValidCanadianZip is called only when the postcode is exactly 7
            ' characters. A 6-character code falls through to the state check.
            If txtZip.Text.Length = 7 AndAlso IsValidCanadianZip(txtZip.Text) = True Then
                cboCountry.SelectedValue = 31
            Else
                boolState = IsValidCanadianState(txtState.Text)
                If boolState = True Then
                    cboCountry.SelectedValue = 31
                Else
                    If cboCountry.SelectedValue <= 0 Then cboCountry.SelectedValue = 1
                End If
            End If
        End If
    End Sub

#End Region
#Region "txtContactCountryCode"

    ''' <summary>
    ''' Once the trimmed text is exactly three characters and numeric, focus jumps to the next
    ''' control in tab order. For example, "044" moves on, while "04x" or "44" stays put.
    ''' </summary>
    Private Sub txtContactCountryCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContactCountryCode.KeyUp
        If Len(Trim(txtContactCountryCode.Text)) = 3 Then
            If IsNumeric(Trim(txtContactCountryCode.Text)) Then
                Dim c As Control
                c = GetNextControl(txtContactCountryCode, True)
                If c.CanFocus Then c.Focus()
            End If
        End If
    End Sub

#End Region
#Region "txtContactAreaCode"

    Private Sub txtContactAreaCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContactAreaCode.KeyUp
        ' Same auto-advance as the country code, but the length to reach is
        ' VM_App.iTelephonePart1.
        If Len(Trim(txtContactAreaCode.Text)) = VM_App.iTelephonePart1 Then
            If IsNumeric(Trim(txtContactAreaCode.Text)) Then
                Dim c As Control
                c = GetNextControl(txtContactAreaCode, True)
                If c.CanFocus Then c.Focus()
            End If
        End If
    End Sub

#End Region
#Region "txtContactTel"

    ''' <summary>
    ''' Types a dash once the number part reaches VM_App.iTelephonePart2 digits. The backspace and
    ''' delete branch comes first so that erasing back to that length does not bring the dash
    ''' straight back.
    ''' </summary>
    Private Sub txtContactTel_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContactTel.KeyUp
        If e.KeyValue = Windows.Forms.Keys.Back Or e.KeyValue = System.Windows.Forms.Keys.Delete Then
            ' With iTelephonePart2 at 3, backspacing "555-" leaves "555", which is trimmed here to
            ' "55". Without this trim, the check below would see three digits and send "-" again.
            If Len(Trim(txtContactTel.Text)) = VM_App.iTelephonePart2 Then
                txtContactTel.Text = Strings.Left(txtContactTel.Text, Len(txtContactTel.Text) - 1)
                txtContactTel.Select(txtContactTel.TextLength, 0)
            End If
        End If

        If Len(Trim(txtContactTel.Text)) = VM_App.iTelephonePart2 Then
            If IsNumeric(Trim(txtContactTel.Text)) Then
                ' SendKeys types the dash into the focused box at the caret, and that keystroke
                ' raises KeyUp again. The text then fails IsNumeric, so no second dash follows.
                Windows.Forms.SendKeys.Send("-")
            End If
        End If

    End Sub

#End Region
#Region "txtContactCountryCodeFax"

    ''' <summary>
    ''' Fax copy of the country-code handler: three numeric characters move focus to the next
    ''' control in tab order.
    ''' </summary>
    Private Sub txtContactCountryCodeFax_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContactCountryCodeFax.KeyUp
        If Len(Trim(txtContactCountryCodeFax.Text)) = 3 Then
            If IsNumeric(Trim(txtContactCountryCodeFax.Text)) Then
                Dim c As Control
                c = GetNextControl(txtContactCountryCodeFax, True)
                If c.CanFocus Then c.Focus()
            End If
        End If
    End Sub

#End Region
#Region "txtContactAreaCodeFax"

    ''' <summary>
    ''' Fax copy of the area-code handler, using the VM_App.iTelephonePart1 length.
    ''' </summary>
    Private Sub txtContactAreaCodeFax_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContactAreaCodeFax.KeyUp
        If Len(Trim(txtContactAreaCodeFax.Text)) = VM_App.iTelephonePart1 Then
            If IsNumeric(Trim(txtContactAreaCodeFax.Text)) Then
                Dim c As Control
                c = GetNextControl(txtContactAreaCodeFax, True)
                If c.CanFocus Then c.Focus()
            End If
        End If
    End Sub

#End Region
#Region "txtContactFax"

    ''' <summary>
    ''' Fax copy of txtContactTel_KeyUp. It trims on backspace or delete at the
    ''' VM_App.iTelephonePart2 length, then sends "-" once that many digits are present.
    ''' </summary>
    Private Sub txtContactFax_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContactFax.KeyUp
        If e.KeyValue = Windows.Forms.Keys.Back Or e.KeyValue = System.Windows.Forms.Keys.Delete Then
            If Len(Trim(txtContactFax.Text)) = VM_App.iTelephonePart2 Then
                txtContactFax.Text = Strings.Left(txtContactFax.Text, Len(txtContactFax.Text) - 1)
                txtContactFax.Select(txtContactFax.TextLength, 0)
            End If
        End If

        If Len(Trim(txtContactFax.Text)) = VM_App.iTelephonePart2 Then
            If IsNumeric(Trim(txtContactFax.Text)) Then
                Windows.Forms.SendKeys.Send("-")
            End If
        End If

    End Sub


#End Region

#End Region

End Class
