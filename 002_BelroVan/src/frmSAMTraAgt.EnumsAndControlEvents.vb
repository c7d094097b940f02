' Handles the edit-time events of the travel agent form. Key presses, user-chosen radio buttons
' and country picks set m_bDirty and call UpdateSaveCancelButtons, so the save and cancel buttons
' follow unsaved changes. Leave and Validating handlers normalise or check what was typed:
' duplicate IATA codes, capitalised contact names and e-mail format. They also look up address
' parts from a postal code and choose a country value. m_bFormHasFocus, m_FormState and FormLoaded
' are shared with the rest of the class and decide whether a handler acts. Option Compare Text
' makes every = and <> string comparison here case-insensitive.
Option Compare Text

Imports System.Linq
Imports BelroVan.Business
Partial Public Class frmSAMTraAgt
    Inherits System.Windows.Forms.Form

    Private Enum eDeleteResult
        DELETED
        CANCELED
        UNKNOWN_ERROR
    End Enum

    ''' <summary>
    ''' m_FormState holds one of these modes; the pbNew_Delete hover handlers below use it to choose
    ''' between the add and delete images.
    ''' </summary>
    Private Enum eFormMode
        BROWSE_NO_SOURCE_SELECTED
        BROWSE_SOURCE_SELECTED
        UPDATE_SOURCE_SELECTED
        INSERT
        'compared in UpdateSaveCancelButtons; nothing in this form sets it
        DISPLAY
    End Enum

#Region "Messages and Properties for Multiple Languages"
#End Region

    ''' <summary>
    ''' Clearing this flag stops txtIATA_Leave from showing its duplicate message and stops
    ''' txtState_Leave from changing the country while the form itself has lost focus.
    ''' </summary>
    Private Sub frmSAMTraAgt_Leave(sender As Object, e As System.EventArgs) _
    Handles Me.Leave
        m_bFormHasFocus = False
    End Sub

    ''' <summary>
    ''' Rejects an IATA code that matches the Description of any cboIATA item, compared trimmed and
    ''' upper-cased. An empty box is skipped. Without a match, the text is upper-cased in place.
    ''' </summary>
    Private Sub txtIATA_Leave(sender As System.Object, e As System.EventArgs) Handles txtIATA.Leave
        Dim i As Integer = 0
        Dim strTemp As String
        Dim bError As Boolean = False
        If txtIATA.Text = "" Then Exit Sub
        ' The loop ends at the first match, because bError becomes True.
        While i < cboIATA.Items.Count And Not bError
            strTemp = UCase(cboIATA.Items(i).Description)
            ' Test whether new one already exists
            If Trim(strTemp) = (Trim(UCase(txtIATA.Text))) Then
                bError = True
            End If
            i = i + 1
        End While

        If bError Then
            ' A duplicate is reported and focus is returned only while the form has focus.
            ' Otherwise the handler does nothing, and the text is not upper-cased either.
            If m_bFormHasFocus Or Me.Focused Then
                MsgBox(Trim(txtIATA.Text) & m_sMsg_Is_already_in_use, MsgBoxStyle.Information, m_sMsg_Data_Error)
                txtIATA.Focus()
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If
        Else
            txtIATA.Text = UCase(txtIATA.Text)
        End If
    End Sub
    ''' <summary>
    ''' The Mid statement replaces only the first character, e.g. "mary" becomes "Mary". With "
    ''' anna" the first character is the space, so the text stays unchanged.
    ''' </summary>
    Private Sub txtContactFName_Leave(sender As System.Object, e As System.EventArgs) _
    Handles txtContactFName.Leave
        If Len(Trim(txtContactFName.Text)) > 0 Then _
            Mid(txtContactFName.Text, 1, 1) = UCase(Mid(txtContactFName.Text, 1, 1))
    End Sub

    Private Sub txtContactLName_Leave(sender As System.Object, e As System.EventArgs) _
    Handles txtContactLName.Leave
        If Len(Trim(txtContactLName.Text)) > 0 Then _
            Mid(txtContactLName.Text, 1, 1) = UCase(Mid(txtContactLName.Text, 1, 1))
    End Sub

    ''' <summary>
    ''' In any mode other than BROWSE_NO_SOURCE_SELECTED the picture acts as delete and gets the
    ''' blue image on hover. With nothing selected it shows the add image instead.
    ''' </summary>
    Private Sub pbNew_Delete_MouseEnter(sender As Object, e As System.EventArgs) _
    Handles pbNew_Delete.MouseEnter
        If m_FormState <> eFormMode.BROWSE_NO_SOURCE_SELECTED Then
            pbNew_Delete.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbDelete_Blue")
        Else
            pbNew_Delete.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbAdd_C")
        End If
    End Sub

    ''' <summary>
    ''' Restores the non-hover image for the same mode: grey delete, or the other add image.
    ''' </summary>
    Private Sub pbNew_Delete_MouseLeave(sender As Object, e As System.EventArgs) _
    Handles pbNew_Delete.MouseLeave
        If m_FormState <> eFormMode.BROWSE_NO_SOURCE_SELECTED Then
            pbNew_Delete.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbDelete_grey")
        Else
            pbNew_Delete.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbAdd_G")
        End If
    End Sub

    ''' <summary>
    ''' Each KeyUp handler below marks the record dirty only when IsModKey accepts the key, so keys
    ''' it rejects leave the buttons as they were.
    ''' </summary>
    Private Sub txtCity_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCity.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    Private Sub txtAddr1_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtAddr1.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    Private Sub txtAddr2_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtAddr2.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    Private Sub txtContactFName_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtContactFName.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    Private Sub txtContactLName_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtContactLName.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    Private Sub txtEmail_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtEmail.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    Private Sub txtFaxExt_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFaxExt.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    Private Sub txtPhoneExt_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPhoneExt.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    ''' <summary>
    ''' SelectionChangeCommitted fires only for a user choice. The SelectedValue assignments in
    ''' txtZip_Leave and txtState_Leave therefore change the country without marking the record
    ''' dirty.
    ''' </summary>
    Private Sub cboCountry_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCountry.SelectionChangeCommitted
        m_bDirty = True
        UpdateSaveCancelButtons()
    End Sub
    ''' <summary>
    ''' CheckedChanged fires for the radio being cleared as well as the one being set, and also
    ''' during loading. The FormLoaded and ActiveControl name test counts only the radio the user
    ''' moved to. AndAlso binds looser than And, so Name is read only when ActiveControl exists.
    ''' </summary>
    Private Sub rdo1099No_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdo1099No.CheckedChanged
        If FormLoaded And Me.ActiveControl IsNot Nothing AndAlso Me.ActiveControl.Name = "rdo1099No" Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    Private Sub rdo1099Yes_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdo1099Yes.CheckedChanged
        If FormLoaded And Me.ActiveControl IsNot Nothing AndAlso Me.ActiveControl.Name = "rdo1099Yes" Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    ''' <summary>
    ''' One handler serves the federal ID, VAT number and tax number boxes.
    ''' </summary>
    Private Sub txtFedID_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) _
    Handles txtFedID.KeyUp, txtVATNumber.KeyUp, txtTaxNumber.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    Private Sub txtAgency_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtAgency.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    Private Sub rdoEnableNo_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdoEnableNo.CheckedChanged
        If FormLoaded And Me.ActiveControl IsNot Nothing AndAlso Me.ActiveControl.Name = "rdoEnableNo" Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    Private Sub rdoEnableYes_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdoEnableYes.CheckedChanged
        If FormLoaded And Me.ActiveControl IsNot Nothing AndAlso Me.ActiveControl.Name = "rdoEnableYes" Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    Private Sub txtCommission_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCommission.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    ''' <summary>
    ''' In-house, prepaid and regular commission unlock txtCommission for editing. Only the
    ''' non-commission choice locks it.
    ''' </summary>
    Private Sub rdoInHouseSales_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdoInHouseSales.CheckedChanged
        If FormLoaded And Me.ActiveControl IsNot Nothing AndAlso Me.ActiveControl.Name = "rdoInHouseSales" Then
            txtCommission.ReadOnly = False
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    Private Sub rdoPrePaidComm_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdoPrePaidComm.CheckedChanged
        If FormLoaded And Me.ActiveControl IsNot Nothing AndAlso Me.ActiveControl.Name = "rdoPrePaidComm" Then
            txtCommission.ReadOnly = False
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    ''' <summary>
    ''' Choosing non-commission forces the commission text to "0" and makes the box read-only until
    ''' another commission radio is chosen.
    ''' </summary>
    Private Sub rdoNonComm_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdoNonComm.CheckedChanged
        If FormLoaded And Me.ActiveControl IsNot Nothing AndAlso Me.ActiveControl.Name = "rdoNonComm" Then
            m_bDirty = True
            txtCommission.Text = CStr(0)
            txtCommission.ReadOnly = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    Private Sub rdoRegular_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdoRegular.CheckedChanged
        If FormLoaded And Me.ActiveControl IsNot Nothing AndAlso Me.ActiveControl.Name = "rdoRegular" Then
            m_bDirty = True
            txtCommission.ReadOnly = False
            UpdateSaveCancelButtons()
        End If
    End Sub

    ''' <summary>
    ''' Picks a country value from the state and postal code, only while the form has focus and the
    ''' state is not blank. A 7-character postal code that Utility.IsValidCanadianZip accepts sets
    ''' 31 and returns at once. Otherwise a state accepted by IsValidCanadianState also sets 31.
    ''' </summary>
    Private Sub txtState_Leave(sender As System.Object, e As System.EventArgs) Handles txtState.Leave
        If m_bFormHasFocus = True Then
            If Trim(txtState.Text) = "" Then Exit Sub
            If txtZip.Text.Length = 7 Then
                If Utility.IsValidCanadianZip(txtZip.Text) Then
                    cboCountry.SelectedValue = 31
                    Exit Sub
                End If
            End If
            If Utility.IsValidCanadianState(txtState.Text) Then
                cboCountry.SelectedValue = 31
            Else
                ' Any other state sets 1 only when no positive country value is selected, so a
                ' country the user already chose is kept.
                If cboCountry.SelectedValue <= 0 Then cboCountry.SelectedValue = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Three numeric characters move focus to the next control in tab order. The dirty check still
    ''' runs for the same key.
    ''' </summary>
    Private Sub txtCountryCode_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCountryCode.KeyUp
        If Len(Trim(txtCountryCode.Text)) = 3 Then
            If IsNumeric(Trim(txtCountryCode.Text)) Then
                Dim ctl As Control
                ctl = Me.GetNextControl(CType(txtCountryCode, Control), True)
                If ctl.CanFocus Then ctl.Focus()
            End If
        End If
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    ''' <summary>
    ''' Jumps to the next control once the area code reaches Globals.VM_App.iTelephonePart1 numeric
    ''' characters. For example, with a length of 3, typing the third digit moves on.
    ''' </summary>
    Private Sub txtAreaCode_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtAreaCode.KeyUp
        If Len(Trim(txtAreaCode.Text)) = Globals.VM_App.iTelephonePart1 Then
            If IsNumeric(Trim(txtAreaCode.Text)) Then
                Dim ctl As Control
                ctl = Me.GetNextControl(CType(txtAreaCode, Control), True)
                If ctl.CanFocus = True Then ctl.Focus()
            End If
        End If
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    ''' <summary>
    ''' When the number reaches iTelephonePart2 digits, a "-" is typed automatically. Example with a
    ''' length of 3: "555" gets "-" and becomes "555-". Backspacing "555-" gives "555", which would
    ''' at once get a new dash. So on Backspace or Delete at that length, the last digit is also
    ''' dropped, giving "55", and the caret is put at the end.
    ''' </summary>
    Private Sub txtPhone_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPhone.KeyUp
        If e.KeyValue = Keys.Back Or e.KeyValue = Keys.Delete Then
            If Len(Trim(txtPhone.Text)) = Globals.VM_App.iTelephonePart2 Then
                txtPhone.Text = Microsoft.VisualBasic.Left(txtPhone.Text, Len(txtPhone.Text) - 1)
                txtPhone.Select(txtPhone.TextLength, 0)
            End If
        End If
        If Len(Trim(txtPhone.Text)) = Globals.VM_App.iTelephonePart2 Then
            If IsNumeric(Trim(txtPhone.Text)) Then
                ' SendKeys delivers the dash as a real keystroke to the focused box. Its own KeyUp
                ' then sees length 4 and sends nothing more.
                SendKeys.Send("-")
            End If
        End If
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    Private Sub txtFaxAreaCode_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFaxAreaCode.KeyUp
        If Len(Trim(txtFaxAreaCode.Text)) = Globals.VM_App.iTelephonePart1 Then
            If IsNumeric(Trim(txtFaxAreaCode.Text)) Then
                Dim ctl As Control
                ctl = Me.GetNextControl(CType(txtFaxAreaCode, Control), True)
                If ctl.CanFocus = True Then ctl.Focus()
            End If
        End If
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    ''' <summary>
    ''' Same dash insertion and backspace handling as txtPhone_KeyUp, applied to the fax number.
    ''' </summary>
    Private Sub txtFax_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFax.KeyUp
        If e.KeyValue = Keys.Back Or e.KeyValue = Keys.Delete Then
            If Len(Trim(txtFax.Text)) = Globals.VM_App.iTelephonePart2 Then
                txtFax.Text = Microsoft.VisualBasic.Left(txtFax.Text, Len(txtFax.Text) - 1)
                txtFax.Select(txtFax.TextLength, 0)
            End If
        End If
        If Len(Trim(txtFax.Text)) = Globals.VM_App.iTelephonePart2 Then
            If IsNumeric(Trim(txtFax.Text)) Then
                SendKeys.Send("-")
            End If
        End If
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    ''' <summary>
    ''' Fills address parts from the postal code. A code that Utility.IsValidUKZip accepts is looked
    ''' up by street: state is cleared; one row fills both address lines, city and country value
    ''' 159; several rows go through the picker. A UK lookup with no rows changes nothing further.
    ''' Any other code is looked up for city, state and CountryID.
    ''' </summary>
    Private Sub txtZip_Leave(sender As System.Object, e As System.EventArgs) Handles txtZip.Leave
        Dim dtCity As DataTable
        Dim UKZip As Boolean
        If Me.txtZip.TextLength > 0 Then
            UKZip = Utility.IsValidUKZip(txtZip.Text)
            If UKZip Then
                dtCity = Utility.GetCityStreetByUKZip(txtZip.Text)
                ' State is cleared as soon as the code is recognised as UK, even if the lookup
                ' then finds no rows.
                txtState.Text = ""
                If dtCity IsNot Nothing AndAlso dtCity.Rows.Count <> 0 Then
                    If dtCity.Rows.Count = 1 Then
                        txtAddr1.Text = IIf(CStr(dtCity.Rows(0).Item("Addr1")) = "", "", CStr(dtCity.Rows(0).Item("Addr1")))
                        txtCity.Text = IIf(CStr(dtCity.Rows(0).Item("City")) = "", "", CStr(dtCity.Rows(0).Item("City")))
                        txtAddr2.Text = IIf(CStr(dtCity.Rows(0).Item("Addr2")) = "", "", CStr(dtCity.Rows(0).Item("Addr2")))
                        cboCountry.SelectedValue = 159
                    ElseIf dtCity.Rows.Count > 1 Then
                        Try
                            ' With several matches, the user picks one. A RowNumber below 0 leaves
                            ' the fields unchanged. Any exception is reported, and fields set
                            ' before it stay as they are.
                            Using FileForm As New BelroVan.Controls.frmSelectZipCityCountry
                            FileForm.DT = dtCity
                            FileForm.ShowDialog()
                            If FileForm.RowNumber >= 0 Then
                                txtAddr1.Text = IIf(CStr(dtCity.Rows(FileForm.RowNumber).Item("Addr1")) = "", "", CStr(dtCity.Rows(FileForm.RowNumber).Item("Addr1")))
                                txtCity.Text = IIf(CStr(dtCity.Rows(FileForm.RowNumber).Item("City")) = "", "", CStr(dtCity.Rows(FileForm.RowNumber).Item("City")))
                                txtAddr2.Text = IIf(CStr(dtCity.Rows(FileForm.RowNumber).Item("Addr2")) = "", "", CStr(dtCity.Rows(FileForm.RowNumber).Item("Addr2")))
                                cboCountry.SelectedValue = 159
                            End If
                            End Using
                        Catch er As Exception
                            MsgBox(er.Message, MsgBoxStyle.Information, m_sMsg_Data_Error)
                        End Try
                    End If
                    ' After a UK match, focus goes to the first address line with the caret at its
                    ' start, so the street can be completed.
                    txtAddr1.Focus()
                    txtAddr1.SelectionStart = 0
                    Exit Sub
                End If
            Else
                dtCity = Utility.GetCityStateCountryByZip(txtZip.Text)
                If dtCity.Rows.Count = 1 Then
                    txtCity.Text = IIf(CStr(dtCity.Rows(0).Item("City")) = "", "", CStr(dtCity.Rows(0).Item("City")))
                    txtState.Text = IIf(CStr(dtCity.Rows(0).Item("State")) = "", "", CStr(dtCity.Rows(0).Item("State")))
                    ' A CountryID of 0 or less selects 0, which txtState_Leave treats as no
                    ' country and may replace with 1.
                    cboCountry.SelectedValue = IIf(CInt(dtCity.Rows(0).Item("CountryID")) > 0, CInt(dtCity.Rows(0).Item("CountryID")), 0)
                ElseIf dtCity.Rows.Count > 1 Then
                    ' Same picker flow as the UK branch, but it fills city, state and country from
                    ' the chosen row.
                    Try
                        Using FileForm As New BelroVan.Controls.frmSelectZipCityCountry
                        FileForm.DT = dtCity
                        FileForm.ShowDialog()
                        If FileForm.RowNumber >= 0 Then
                            txtCity.Text = IIf(CStr(dtCity.Rows(FileForm.RowNumber).Item("City")) = "", "", CStr(dtCity.Rows(FileForm.RowNumber).Item("City")))
                            txtState.Text = IIf(CStr(dtCity.Rows(FileForm.RowNumber).Item("State")) = "", "", CStr(dtCity.Rows(FileForm.RowNumber).Item("State")))
                            cboCountry.SelectedValue = IIf(CInt(dtCity.Rows(FileForm.RowNumber).Item("CountryID")) > 0, CInt(dtCity.Rows(FileForm.RowNumber).Item("CountryID")), 0)
                        End If
                        End Using
                    Catch er As Exception
                        MsgBox(er.Message, MsgBoxStyle.Information, m_sMsg_Data_Error)
                    End Try
                End If
                ' Focus moves to city after every non-UK lookup, whether or not a row was found.
                txtCity.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' An empty address is allowed. An invalid one shows a message, and e.Cancel = True keeps focus
    ''' in the box until it is fixed or cleared.
    ''' </summary>
    Private Sub txtEmail_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtEmail.Validating
        If CType(sender, TextBox).Text <> "" Then
            If Not Utility.IsValidEMail(CType(sender, TextBox).Text) Then
                CType(sender, TextBox).Focus()
                MsgBox(m_sMsg_Invalid_Email_Address, MsgBoxStyle.Information)
                e.Cancel = True
            End If
        End If
    End Sub

End Class
