' Handles field events and the closing step of a form that edits property details and a license
' key. Postal-code lookups fill the address, city, state and country fields, picking a row through
' a selection dialog when several match. Phone fields move focus or type a hyphen as digits are
' entered. The TextChanged and Enter handlers maintain three shared flags, m_bProdKeyChanged,
' m_bHotelNameChanged and m_bErrorHandled, which the FormClosing handler reads to decide whether
' to check the key, cancel the close, or save the data tables. m_bLoading keeps flag and country
' logic quiet while the form is filled by code.
Option Compare Text

Imports System.Threading
Imports BelroVan.Business
Imports BelroVan.Controls

Partial Public Class frmSetProGen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the postal-code lookup only when Enter is pressed with a non-empty code; txtZip_Leave
    ''' runs a similar lookup, but its non-UK branch also sets the country.
    ''' </summary>
    Private Sub txtZip_KeyDown(sender As Object, e As KeyEventArgs) Handles txtZip.KeyDown
        If e.KeyData = Keys.Enter AndAlso txtZip.TextLength > 0 Then

            Dim DT As DataTable
            ' The UK branch fills street lines and city; every other code is looked up for city
            ' and state only.
            If Utility.IsValidUKZip(txtZip.Text) Then

                DT = Utility.GetCityStreetByUKZip(txtZip.Text)
                ' State is cleared before the lookup result is checked, so a UK code with no rows
                ' still leaves the state blank and then falls through with no other field changed.
                txtState.Text = ""
                If Not DT Is Nothing AndAlso DT.Rows.Count <> 0 Then
                    If DT.Rows.Count = 1 Then
                        ' Both arms of the IIf give the column's text, so the field simply
                        ' receives the column value converted with CStr.
                        txtAddr1.Text = IIf(CStr(DT.Rows(0).Item("Addr1")) = "", "", CStr(DT.Rows(0).Item("Addr1")))
                        txtCity.Text = IIf(CStr(DT.Rows(0).Item("City")) = "", "", CStr(DT.Rows(0).Item("City")))
                        txtAddr2.Text = IIf(CStr(DT.Rows(0).Item("Addr2")) = "", "", CStr(DT.Rows(0).Item("Addr2")))
                        ' One matching row is applied straight away without asking the user.
                        cboCountry1.SelectedValue = 159  ' set the country to United Kingdom
                    ElseIf DT.Rows.Count > 1 Then

                        ' Errors raised while the dialog runs or while its choice is applied are
                        ' swallowed, leaving the fields as they were.
                        Try
                            Using objList As New frmSelectZipCityCountry()
                            objList.DT = DT
                            objList.ShowDialog()

                            ' RowNumber indexes into the same DataTable handed to the dialog; a
                            ' negative value leaves all fields untouched.
                            If objList.RowNumber >= 0 Then
                                txtAddr1.Text = IIf(CStr(DT.Rows(CInt(objList.RowNumber)).Item("Addr1")) = "", "", CStr(DT.Rows(CInt(objList.RowNumber)).Item("Addr1")))
                                txtCity.Text = IIf(CStr(DT.Rows(CInt(objList.RowNumber)).Item("City")) = "", "", CStr(DT.Rows(CInt(objList.RowNumber)).Item("City")))
                                txtAddr2.Text = IIf(CStr(DT.Rows(CInt(objList.RowNumber)).Item("Addr2")) = "", "", CStr(DT.Rows(CInt(objList.RowNumber)).Item("Addr2")))
                                cboCountry1.SelectedValue = 159  ' set the country to United Kingdom
                            End If
                            End Using
                        Catch ex As Exception
                            '... Intentionally do not display any message to the user
                            '... since we are auto trying to find the city and country
                        End Try
                    End If
                    ' Moving focus out of txtZip raises txtZip_Leave, which repeats the UK lookup
                    ' for the same code.
                    txtAddr1.Focus()
                    ' Places the caret at the start of the first address line.
                    txtAddr1.SelectionStart = 0
                    ' Return skips the rest of the handler once UK rows were found.
                    Return
                End If
            Else
                ' Non-UK codes use a lookup that returns city and state columns only, so the
                ' country is not touched in this path.
                DT = Utility.GetCityStateByZip(txtZip.Text)
                ' Setting city and state from one row only makes sense when the code maps to a
                ' single place; several rows go through the selection dialog instead.
                If DT.Rows.Count = 1 Then
                    txtCity.Text = IIf(CStr(DT.Rows(0).Item("City")) = "", "", CStr(DT.Rows(0).Item("City")))
                    txtState.Text = IIf(CStr(DT.Rows(0).Item("State")) = "", "", CStr(DT.Rows(0).Item("State")))
                ElseIf DT.Rows.Count > 1 Then

                    Try
                        Using objList As New frmSelectZipCityCountry
                        objList.DT = DT
                        objList.ShowDialog()

                        If objList.RowNumber >= 0 Then
                            txtCity.Text = IIf(CStr(DT.Rows(CInt(objList.RowNumber)).Item("City")) = "", "", CStr(DT.Rows(CInt(objList.RowNumber)).Item("City")))
                            txtState.Text = IIf(CStr(DT.Rows(CInt(objList.RowNumber)).Item("State")) = "", "", CStr(DT.Rows(CInt(objList.RowNumber)).Item("State")))
                        End If

                        End Using
                    Catch ex As Exception
                        '... Intentionally do not display any message to the user
                        '... since we are auto trying to find the city and country
                    End Try
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns False without calling the verifier when the serial number field is not numeric,
    ''' because a Boolean function result defaults to False.
    ''' </summary>
    Private Function IsKeyValid() As Boolean
        If IsNumeric(Trim(txtSN.Text)) Then
            ' Key and property name are trimmed and upper-cased before checking, so case and
            ' surrounding spaces never affect the result; a numeric serial too large for Integer
            ' makes CInt throw.
            IsKeyValid = Globals.LicenseKey.VerifyKey(UCase(Trim(txtProductKey.Text)), _
                UCase(Trim(Me.TxtPropertyName.Text)), CInt(Trim(txtSN.Text)), True)
        End If
    End Function

    ''' <summary>
    ''' Marks the property name as edited, but only for user edits; changes made while m_bLoading is
    ''' set are ignored.
    ''' </summary>
    Private Sub TxtPropertyName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPropertyName.TextChanged
        If Not m_bLoading Then
            m_bHotelNameChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Marks the product key as edited, with the same m_bLoading guard as the property name.
    ''' </summary>
    Private Sub txtProductKey_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProductKey.TextChanged
        If Not m_bLoading Then
            m_bProdKeyChanged = True
        End If
    End Sub


    ''' <summary>
    ''' Checks the license key only for employee ID 1 and only when the key or property name was
    ''' edited. An invalid key cancels the first close attempt and shows a message; because the
    ''' change flags are also cleared, the next attempt skips the check, leaves bKeyValid False, and
    ''' closes without saving the tables.
    ''' </summary>
    Private Sub frmSetProGen_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        Dim bKeyValid As Boolean
        ' For every other employee bKeyValid stays False, so only ApplyChanges runs and nothing
        ' below it is saved.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            If m_bProdKeyChanged OrElse m_bHotelNameChanged Then

                bKeyValid = Me.IsKeyValid()
                ' m_bErrorHandled makes the message and the cancel happen once; the Enter handlers
                ' clear it again when the user returns to a key field.
                If bKeyValid = False AndAlso m_bErrorHandled = False Then
                    m_bErrorHandled = True
                    m_bProdKeyChanged = False
                    m_bHotelNameChanged = False
                    MsgBox(m_sMsg_55_Product_Key_Name_and_SN_are_invalid_f & " " & vbNewLine & "'" & Trim$(TxtPropertyName.Text) & "'")
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If

        ' ApplyChanges runs on every close that is not cancelled, whether or not the key was
        ' checked.
        ApplyChanges()

        ' The tables are saved only when the key was checked and found valid in this call.
        If bKeyValid Then
            ApplyChanges()

            Try
                ' Property info is saved before system parameters; if either update throws, the
                ' flags below keep their values and the error is reported.
                Globals.Tables.Update(mdtPropertyInfo)
                Globals.Tables.Update(mdtSystemParam)
                ' Flags are reset only after both updates succeed.
                m_bProdKeyChanged = False
                m_bHotelNameChanged = False
                m_bErrorHandled = False


                ' Internally parses license key once more to check for TEMP activation after.
                Globals.LicenseKey.sbParseLicKey()

                ' EPI-29608 Update Central Id tied to Confirmation Prefix
                If Not m_bBWTWEnabled AndAlso Globals.LicenseKey.CRZalriTro2 Then
                    ' Called only when two-way mode was off for this form and the reparsed license
                    ' now reports CRZalriTro2.
                    Business.TwoWay.UpdateCentralConfNumToBWTW()
                End If

            Catch ex As Exception
                ' The error is logged and shown, but e.Cancel is not set, so the form still closes
                ' after a failed save.
                ExceptionHandler.CatchError(ex, m_sMsg_0xad1c0cc5_close_PropertyInfo_form, True)
                MsgBox(ExceptionHandler.Message, , m_sMsg_18_Can_not_save_data)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Re-arms the invalid-key message when the user returns to the serial number field.
    ''' </summary>
    Private Sub txtSN_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSN.Enter
        m_bErrorHandled = False
    End Sub

    ''' <summary>
    ''' Re-arms the invalid-key message when the user returns to the property name field.
    ''' </summary>
    Private Sub TxtPropertyName_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPropertyName.Enter
        m_bErrorHandled = False
    End Sub

    ''' <summary>
    ''' Re-arms the invalid-key message when the user returns to the product key field.
    ''' </summary>
    Private Sub txtProductKey_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProductKey.Enter
        m_bErrorHandled = False
    End Sub


    ''' <summary>
    ''' Starts sbGetData on a new thread named "Load Data", so this handler returns at once and does
    ''' not wait for the load.
    ''' </summary>
    Private Sub frmSetProGen_Activated(sender As Object, e As EventArgs)
        Dim th As New ThreadStart(AddressOf sbGetData)

        ' A new thread is created each time this handler runs, and the reference is stored in
        ' tDataThread.
        tDataThread = New System.Threading.Thread(th)
        tDataThread.Name = "Load Data"
        tDataThread.Start()

        ' EPI-31373 Reset Change flags
        m_bProdKeyChanged = False
        ' With both change flags cleared, closing checks the key only if the user edits the key or
        ' property name afterwards.
        m_bHotelNameChanged = False
    End Sub

    ''' <summary>
    ''' Once the trimmed text is numeric and exactly iTelephonePart1 characters long, focus jumps to
    ''' the next control in tab order.
    ''' </summary>
    Private Sub txtArea1_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtArea1.KeyUp
        If Len(Trim$(txtArea1.Text)) = Globals.VM_App.iTelephonePart1 AndAlso _
            IsNumeric(Trim$(txtArea1.Text)) = True Then
            ' GetNextControl with True searches forward in tab order from txtArea1.
            With Me.GetNextControl(txtArea1, True)
                If .CanFocus Then
                    .Focus()
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same auto-advance rule as txtArea1, applied to txtArea2.
    ''' </summary>
    Private Sub txtArea2_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtArea2.KeyUp
        If Len(Trim$(txtArea2.Text)) = Globals.VM_App.iTelephonePart1 AndAlso _
            IsNumeric(Trim$(txtArea2.Text)) = True Then
            With Me.GetNextControl(txtArea2, True)
                If .CanFocus Then
                    .Focus()
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same auto-advance rule as txtArea1, applied to txtArea3.
    ''' </summary>
    Private Sub txtArea3_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtArea3.KeyUp
        If Len(Trim$(txtArea3.Text)) = Globals.VM_App.iTelephonePart1 AndAlso _
            IsNumeric(Trim$(txtArea3.Text)) = True Then
            With Me.GetNextControl(txtArea3, True)
                If .CanFocus Then
                    .Focus()
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same auto-advance rule as txtArea1, applied to txtArea4.
    ''' </summary>
    Private Sub txtArea4_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtArea4.KeyUp
        If Len(Trim$(txtArea4.Text)) = Globals.VM_App.iTelephonePart1 AndAlso _
            IsNumeric(Trim$(txtArea4.Text)) = True Then
            With Me.GetNextControl(txtArea4, True)
                If .CanFocus Then
                    .Focus()
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Types a hyphen once the numeric part reaches iTelephonePart2 characters. With
    ''' iTelephonePart2 = 3, typing "555" gives "555-"; Backspace then leaves "555", which this
    ''' handler trims to "55", so the hyphen is not typed again straight away.
    ''' </summary>
    Private Sub txtPhone1_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtPhone1.KeyUp
        If e.KeyValue = Keys.Back Or e.KeyValue = Keys.Delete Then
            If Len(Trim$(txtPhone1.Text)) = Globals.VM_App.iTelephonePart2 Then
                ' Drops the last character of the untrimmed text and moves the caret to the end.
                txtPhone1.Text = Microsoft.VisualBasic.Left(txtPhone1.Text, Len(txtPhone1.Text) - 1)
                txtPhone1.Select(txtPhone1.TextLength, 0)
            End If
        End If
        ' Checked again after any trimming above, so a shortened value no longer matches and no
        ' hyphen is sent.
        If Len(Trim$(txtPhone1.Text)) = Globals.VM_App.iTelephonePart2 AndAlso _
            IsNumeric(Trim$(txtPhone1.Text)) = True Then
            ' SendKeys types into whichever control has focus, so the hyphen lands in txtPhone1
            ' only while it still has focus.
            SendKeys.Send("-")
        End If
    End Sub

    ''' <summary>
    ''' Same hyphen and backspace rules as txtPhone1, applied to txtPhone2.
    ''' </summary>
    Private Sub txtPhone2_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtPhone2.KeyUp
        If e.KeyValue = Keys.Back Or e.KeyValue = Keys.Delete Then
            If Len(Trim$(txtPhone2.Text)) = Globals.VM_App.iTelephonePart2 Then
                txtPhone2.Text = Microsoft.VisualBasic.Left(txtPhone2.Text, Len(txtPhone2.Text) - 1)
                txtPhone2.Select(txtPhone2.TextLength, 0)
            End If
        End If
        If Len(Trim$(txtPhone2.Text)) = Globals.VM_App.iTelephonePart2 AndAlso _
            IsNumeric(Trim$(txtPhone2.Text)) = True Then
            SendKeys.Send("-")
        End If
    End Sub

    ''' <summary>
    ''' Same hyphen and backspace rules as txtPhone1, applied to txtPhone3.
    ''' </summary>
    Private Sub txtPhone3_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtPhone3.KeyUp
        If e.KeyValue = Keys.Back Or e.KeyValue = Keys.Delete Then
            If Len(Trim$(txtPhone3.Text)) = Globals.VM_App.iTelephonePart2 Then
                txtPhone3.Text = Microsoft.VisualBasic.Left(txtPhone3.Text, Len(txtPhone3.Text) - 1)
                txtPhone3.Select(txtPhone3.TextLength, 0)
            End If
        End If
        If Len(Trim$(txtPhone3.Text)) = Globals.VM_App.iTelephonePart2 AndAlso _
            IsNumeric(Trim$(txtPhone3.Text)) = True Then
            SendKeys.Send("-")
        End If
    End Sub

    ''' <summary>
    ''' Same hyphen and backspace rules as txtPhone1, applied to txtPhone4.
    ''' </summary>
    Private Sub txtPhone4_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtPhone4.KeyUp
        If e.KeyValue = Keys.Back Or e.KeyValue = Keys.Delete Then
            If Len(Trim$(txtPhone4.Text)) = Globals.VM_App.iTelephonePart2 Then
                txtPhone4.Text = Microsoft.VisualBasic.Left(txtPhone4.Text, Len(txtPhone4.Text) - 1)
                txtPhone4.Select(txtPhone4.TextLength, 0)
            End If
        End If
        If Len(Trim$(txtPhone4.Text)) = Globals.VM_App.iTelephonePart2 AndAlso _
            IsNumeric(Trim$(txtPhone4.Text)) = True Then
            SendKeys.Send("-")
        End If
    End Sub

    ''' <summary>
    ''' Advances focus once the trimmed text is exactly three numeric characters.
    ''' </summary>
    Private Sub txtCountry1_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCountry1.KeyUp
        If Len(Trim$(txtCountry1.Text)) = 3 AndAlso _
            IsNumeric(Trim$(txtCountry1.Text)) = True Then
            With Me.GetNextControl(txtCountry1, True)
                If .CanFocus Then
                    .Focus()
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same three-digit auto-advance as txtCountry1.
    ''' </summary>
    Private Sub txtCountry2_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCountry2.KeyUp
        If Len(Trim$(txtCountry2.Text)) = 3 AndAlso _
            IsNumeric(Trim$(txtCountry2.Text)) = True Then
            With Me.GetNextControl(txtCountry2, True)
                If .CanFocus Then
                    .Focus()
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same three-digit auto-advance as txtCountry1.
    ''' </summary>
    Private Sub txtCountry3_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCountry3.KeyUp
        If Len(Trim$(txtCountry3.Text)) = 3 AndAlso _
            IsNumeric(Trim$(txtCountry3.Text)) = True Then
            With Me.GetNextControl(txtCountry3, True)
                If .CanFocus Then
                    .Focus()
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same three-digit auto-advance as txtCountry1.
    ''' </summary>
    Private Sub txtCountry4_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCountry4.KeyUp
        If Len(Trim$(txtCountry4.Text)) = 3 AndAlso _
            IsNumeric(Trim$(txtCountry4.Text)) = True Then
            With Me.GetNextControl(txtCountry4, True)
                If .CanFocus Then
                    .Focus()
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Sets cboCountry1 from a typed state only for user edits and a non-blank state; the check
    ''' looks at txtZip and cboCountry1 even though other address sets exist.
    ''' </summary>
    Private Sub txtState_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtState.Leave
        If Not m_bLoading AndAlso _
           Trim(txtState.Text) <> "" Then
            ' if they type in a state manually ensure the country
            ' is set.  This may break some exsting properties
            ' but that's too bad.

            If txtZip.Text.Length = 7 Then
                ' A valid 7-character code in txtZip sets country value 31 and ends the handler
                ' before the state is checked.
                If BelroVan.Business.Utility.IsValidCanadianZip(txtZip.Text) Then
                    cboCountry1.SelectedValue = 31  ' set the country to Canada
                    Exit Sub
                End If
            End If

            ' A state that passes the Canadian check also sets value 31, even when txtZip is
            ' empty.
            If BelroVan.Business.Utility.IsValidCanadianState(txtState.Text) Then
                cboCountry1.SelectedValue = 31
            Else
                ' Any other state sets country 1 only when no positive country is selected, so a
                ' country already chosen is kept.
                If cboCountry1.SelectedValue <= 0 Then
                    cboCountry1.SelectedValue = 1      'else set country to our default of 1 - United States
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same country rules as txtState_Leave, driven by txtState1 but still checking txtZip and
    ''' setting cboCountry1.
    ''' </summary>
    Private Sub txtState1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtState1.Leave
        If Not m_bLoading AndAlso _
          Trim(txtState1.Text) <> "" Then
            ' if they type in a state manually ensure the country
            ' is set.  This may break some exsting properties
            ' but that's too bad.

            If txtZip.Text.Length = 7 Then
                If BelroVan.Business.Utility.IsValidCanadianZip(txtZip.Text) Then
                    cboCountry1.SelectedValue = 31  ' set the country to Canada
                    Exit Sub
                End If
            End If

            If BelroVan.Business.Utility.IsValidCanadianState(txtState1.Text) Then
                cboCountry1.SelectedValue = 31
            Else
                If cboCountry1.SelectedValue <= 0 Then
                    cboCountry1.SelectedValue = 1      'else set country to our default of 1 - United States
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same country rules as txtState_Leave, driven by txtState2 but still checking txtZip and
    ''' setting cboCountry1.
    ''' </summary>
    Private Sub txtState2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtState2.Leave
        If Not m_bLoading AndAlso _
         Trim(txtState2.Text) <> "" Then
            ' if they type in a state manually ensure the country
            ' is set.  This may break some exsting properties
            ' but that's too bad.

            If txtZip.Text.Length = 7 Then
                If BelroVan.Business.Utility.IsValidCanadianZip(txtZip.Text) Then
                    cboCountry1.SelectedValue = 31  ' set the country to Canada
                    Exit Sub
                End If
            End If

            If BelroVan.Business.Utility.IsValidCanadianState(txtState2.Text) Then
                cboCountry1.SelectedValue = 31
            Else
                If cboCountry1.SelectedValue <= 0 Then
                    cboCountry1.SelectedValue = 1      'else set country to our default of 1 - United States
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the lookup whenever txtZip loses focus with any text, including after the Enter-key
    ''' lookup moves focus away.
    ''' </summary>
    Private Sub txtZip_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZip.Leave
        If txtZip.TextLength > 0 Then

            Dim dtCity As DataTable
            If Utility.IsValidUKZip(txtZip.Text) Then
                ' UK handling matches the Enter-key path: clear the state, then fill street lines,
                ' city and country value 159 from one row or from a row picked in the dialog.
                dtCity = Utility.GetCityStreetByUKZip(txtZip.Text)
                txtState.Text = ""
                If Not dtCity Is Nothing AndAlso dtCity.Rows.Count <> 0 Then

                    If dtCity.Rows.Count = 1 Then
                        txtAddr1.Text = IIf(CStr(dtCity.Rows(0).Item("Addr1")) = "", "", CStr(dtCity.Rows(0).Item("Addr1")))
                        txtCity.Text = IIf(CStr(dtCity.Rows(0).Item("City")) = "", "", CStr(dtCity.Rows(0).Item("City")))
                        txtAddr2.Text = IIf(CStr(dtCity.Rows(0).Item("Addr2")) = "", "", CStr(dtCity.Rows(0).Item("Addr2")))
                        cboCountry1.SelectedValue = 159  ' set the country to United Kingdom

                    ElseIf dtCity.Rows.Count > 1 Then

                        Try
                            Using objList As New frmSelectZipCityCountry
                            objList.DT = dtCity
                            objList.ShowDialog()

                            If objList.RowNumber >= 0 Then
                                txtAddr1.Text = IIf(CStr(dtCity.Rows(CInt(objList.RowNumber)).Item("Addr1")) = "", "", CStr(dtCity.Rows(CInt(objList.RowNumber)).Item("Addr1")))
                                txtCity.Text = IIf(CStr(dtCity.Rows(CInt(objList.RowNumber)).Item("City")) = "", "", CStr(dtCity.Rows(CInt(objList.RowNumber)).Item("City")))
                                txtAddr2.Text = IIf(CStr(dtCity.Rows(CInt(objList.RowNumber)).Item("Addr2")) = "", "", CStr(dtCity.Rows(CInt(objList.RowNumber)).Item("Addr2")))
                                cboCountry1.SelectedValue = 159
                            End If

                            End Using
                        Catch ex As Exception
                            '... Intentionally do not display any message to the user
                            '... since we are auto trying to find the city and country
                        End Try
                    End If

                    ' Focus goes to the first address line only when UK rows were found; an empty
                    ' result leaves focus where the user sent it.
                    txtAddr1.Focus()
                    txtAddr1.SelectionStart = 0

                    Exit Sub
                End If
            Else

                Dim DT As DataTable
                ' Unlike the Enter-key path, this lookup also returns CountryID, so the country
                ' combo follows the chosen row.
                DT = Utility.GetCityStateCountryByZip(txtZip.Text)

                'Setting the State from the Zip info only makes
                'sense if we only find one row matching the zip.
                'If we find more than one row then we would let
                'the user pick from a list.  This happens with
                'aone zipcode with multiple cities and states.
                If DT.Rows.Count = 1 Then
                    txtCity.Text = IIf(CStr(DT.Rows(0).Item("City")) = "", "", CStr(DT.Rows(0).Item("City")))
                    txtState.Text = IIf(CStr(DT.Rows(0).Item("State")) = "", "", CStr(DT.Rows(0).Item("State")))

                    ' A CountryID of zero or less sets SelectedValue to 0; for example, a row with
                    ' CountryID 0 selects value 0 instead of keeping the earlier choice.
                    cboCountry1.SelectedValue = IIf(CInt(DT.Rows(0).Item("CountryID")) > 0, CInt(DT.Rows(0).Item("CountryID")), 0)

                ElseIf DT.Rows.Count > 1 Then

                    Try
                        Using objList As New frmSelectZipCityCountry
                        objList.DT = DT
                        objList.ShowDialog()

                        ' A negative RowNumber from the dialog leaves city, state and country
                        ' unchanged.
                        If objList.RowNumber >= 0 Then
                            txtCity.Text = IIf(CStr(DT.Rows(CInt(objList.RowNumber)).Item("City")) = "", "", CStr(DT.Rows(CInt(objList.RowNumber)).Item("City")))
                            txtState.Text = IIf(CStr(DT.Rows(CInt(objList.RowNumber)).Item("State")) = "", "", CStr(DT.Rows(CInt(objList.RowNumber)).Item("State")))

                            ' Applies the same rule to the chosen row: positive CountryID values
                            ' are used as they are, and anything else becomes 0.
                            cboCountry1.SelectedValue = IIf(CInt(DT.Rows(CInt(objList.RowNumber)).Item("CountryID")) > 0, CInt(DT.Rows(CInt(objList.RowNumber)).Item("CountryID")), 0)

                        End If

                        End Using
                    Catch ex As Exception
                        '... Intentionally do not display any message to the user
                        '... since we are auto trying to find the city and country
                    End Try
                End If
            End If
        End If

    End Sub


End Class
