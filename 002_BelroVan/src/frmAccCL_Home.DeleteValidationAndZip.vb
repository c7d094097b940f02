' Lets the user delete a city ledger account only when it has no cash log entries, no nights, no
' payments and no invoices. Numeric entries on the credit and contact tabs are checked, and
' postcode lookups fill the company and billing address fields when the user leaves a postcode
' box. Focus moves on by itself once a phone part has been typed in full. The delete uses the
' account ID in the global gCLID, the lookups read and write only this form's controls, and Option
' Compare Text makes every string comparison here ignore case, including the checks against "" and
' the rate combo text.
Option Compare Text

Imports BelroVan.Controls
Imports BelroVan.Business.Globals
Imports BUSCityLedger = BelroVan.Business.CityLedger
Imports BUSUtility = BelroVan.Business.Utility

Partial Public Class frmAccCL_Home
    Inherits System.Windows.Forms.Form


    '********************************************************************************************
    ' Procedure Name        :   btnDelete_Click()
    '
    ' Purpose               :   Delete the CL account 
    '
    ' On entry              :   sender, e  
    '
    ' Notes                 :   None
    '
    '********************************************************************************************
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        ' The account to delete comes from the global gCLID, so the form must already be showing
        ' that account when the button is pressed.
        Dim iCLID As Integer = gCLID
        Dim DR As DataRow
        Dim DS As DataSet
        Dim DS_CL As DataSet
        Dim sMsg As String

        ' Every refusal and every exception shows this same message, so the user is never told
        ' which check stopped the delete.
        sMsg = m_sMsg_0xa1eb03ff_Cant_delete_Account_Detail_E

        ' Any exception from the business layer lands in the Catch, which shows sMsg and skips
        ' btnCancel_Click, so the form stays open with the account unchanged.
        Try

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '' If there are items in the CashTransLog,
            '' do not allow this account to be deleted
            '' since this account was used in the past
            ''
            If BUSCityLedger.HasCashTransLogEntries(gCLID) Then
                ' Returns before the statistics are queried, so an account with cash log history
                ' is never checked any further.
                MsgBox(sMsg)
                Return
            End If
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            DS = BUSCityLedger.dsCLStatistic_Del(iCLID)

            ' With statistics rows, the account is deleted only if every row has zero nights in
            ' both years and there are no payment or invoice summary rows. With no statistics
            ' rows, it is deleted without looking at payments.
            If DS.Tables("CLStatistic").Rows.Count >= 1 Then

                For Each DR In DS.Tables("CLStatistic").Rows

                    ' One row is enough to refuse. For example, CurrentYearNights 0 and
                    ' LastYearNights 3 stops the delete even if all other rows are zero.
                    If (DR("CurrentYearNights") <> 0) OrElse (DR("LastYearNights") <> 0) Then
                        MsgBox(sMsg)
                        Exit Sub
                    End If

                Next

                'THE FOLLOWING CODE IS TO FILTER THE PAYMENTS APPLIED TO A CL ALSO
                DS_CL = BUSCityLedger.GetCLPayments(iCLID)

                ' Or evaluates both sides, so both tables must exist in DS_CL. If one is missing,
                ' Tables returns Nothing, .Rows throws, and the Catch shows sMsg.
                If DS_CL.Tables("CLPayment").Rows.Count > 0 Or DS_CL.Tables("CLInvoices_Summary").Rows.Count > 0 Then
                    MsgBox(sMsg)
                    Exit Sub
                Else
                    BUSCityLedger.DeleteAccount(iCLID)
                End If



            Else                                                    ' If this account was not used, then delete it
                BUSCityLedger.DeleteAccount(iCLID)
            End If

            ' Reuses the cancel handler to leave the screen. It is reached only when a delete ran
            ' without throwing.
            btnCancel_Click(sender, e)


        Catch ex As Exception
            MsgBox(sMsg)

        End Try
    End Sub

    Public Sub CheckKeys(ByVal e As System.Windows.Forms.KeyEventArgs)

        Select Case e.KeyCode
            Case Keys.None
            Case Keys.Back
            Case Keys.Tab
        End Select

    End Sub

    ''' <summary>
    ''' A blank field becomes 0. Assigning the text to the Integer s uses Visual Basic string
    ''' conversion, which rounds, so "50.4" is read as 50 and passes. Text that cannot be converted
    ''' cancels validation and keeps focus in the field.
    ''' </summary>
    Private Sub txtDiscount_CreInf_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDiscount_CreInf.Validating

        Dim s As Integer

        If Trim(txtDiscount_CreInf.Text).Length = 0 Then
            ' Writing the number 0 gives the text "0", so the conversion below cannot fail on a
            ' blank field.
            txtDiscount_CreInf.Text = 0
        End If

        Try
            s = txtDiscount_CreInf.Text
        Catch
            MsgBox(m_sMsg_0x9f60ac6e_Only_NUMBERS_are_allowed)
            e.Cancel = True
            Exit Sub
        End Try

        ' The limit is inclusive: 50 is accepted and 51 prompts again. e.Cancel is not set on this
        ' path, so focus still moves on after the prompt.
        If s > 50 Then
            MsgBox(m_sMsg_0x76e32576_The_Max_Discount_is_50)
            ' The field is cleared before the InputBox opens. If the user cancels, InputBox
            ' returns an empty string and the field stays blank. The reply is written straight
            ' into the field without being checked again in this call.
            txtDiscount_CreInf.Text = ""
            txtDiscount_CreInf.Text = InputBox(m_sMsg_0xb973cd2f_Enter_again_the_Discount_Rate, "DISCOUNT")
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the discount check, with an inclusive limit of 120 days, so 120 passes and
    ''' 121 prompts again.
    ''' </summary>
    Private Sub txtDays_CreInf_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDays_CreInf.Validating

        Dim s As Integer

        If Trim(txtDays_CreInf.Text).Length = 0 Then
            txtDays_CreInf.Text = 0
        End If


        Try
            s = txtDays_CreInf.Text
        Catch
            MsgBox(m_sMsg_0x9f60ac6e_Only_NUMBERS_are_allowed)
            e.Cancel = True
            Exit Sub
        End Try

        If s > 120 Then
            MsgBox(m_sMsg_0x6a4e1a17_The_Max_is_120_Days)
            txtDays_CreInf.Text = ""
            txtDays_CreInf.Text = InputBox(m_sMsg_0x28016006_Enter_again_the_Days, m_sMsg_0xcdbb5703_WITHIN_DAYS)
        End If

    End Sub


    ''' <summary>
    ''' An empty field is accepted. Any other text must convert to a 64-bit integer. On failure the
    ''' user is warned and the field is replaced with the InputBox reply, and e.Cancel is never set,
    ''' so focus always moves on.
    ''' </summary>
    Private Sub txtCountry_ConInf_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCountry_ConInf.Validating

        Dim i As Int64

        Try
            If txtCountry_ConInf.Text <> "" Then
                ' Convert.ToInt64 throws on text such as "12a" or on a value past Int64.MaxValue,
                ' which sends control to the Catch. Surrounding spaces and a leading sign are
                ' accepted.
                i = Convert.ToInt64(txtCountry_ConInf.Text)
            End If

        Catch
            MsgBox(m_sMsg_0x9f60ac6e_Only_NUMBERS_are_allowed)
            txtCountry_ConInf.Text = ""
            txtCountry_ConInf.Text = InputBox(m_sMsg_0xa6767cc7_Enter_the_Numeric_value_for_Cou, m_sMsg_0x7adaecf0_PHONECOUNTRYCODE)
        End Try
    End Sub
    ''' <summary>
    ''' Same check as the phone country code, applied to the phone area code.
    ''' </summary>
    Private Sub txtArea_ConInf_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtArea_ConInf.Validating

        Dim i As Int64

        Try
            If txtArea_ConInf.Text <> "" Then
                i = Convert.ToInt64(txtArea_ConInf.Text)
            End If

        Catch
            MsgBox(m_sMsg_0x9f60ac6e_Only_NUMBERS_are_allowed)
            txtArea_ConInf.Text = ""
            txtArea_ConInf.Text = InputBox(m_sMsg_0x62260b97_Enter_the_Numeric_value_for_Are, m_sMsg_0x4359c17c_PHONEAREACODE)
        End Try
    End Sub
    ''' <summary>
    ''' Same check as the phone country code, applied to the phone extension.
    ''' </summary>
    Private Sub txtPhoExt_ConInf_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPhoExt_ConInf.Validating

        Dim i As Int64

        Try
            If txtPhoExt_ConInf.Text <> "" Then
                i = Convert.ToInt64(txtPhoExt_ConInf.Text)
            End If

        Catch
            MsgBox(m_sMsg_0x9f60ac6e_Only_NUMBERS_are_allowed)
            txtPhoExt_ConInf.Text = ""
            txtPhoExt_ConInf.Text = InputBox(m_sMsg_0x88b269c2_Enter_the_Numeric_value_for_Pho, m_sMsg_0xcba74080_PHONE_EXT)
        End Try
    End Sub
    ''' <summary>
    ''' Same check as the phone country code, applied to the fax country code, with its own message
    ''' constant.
    ''' </summary>
    Private Sub txtFaxCountry_ConInf_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFaxCountry_ConInf.Validating

        Dim i As Int64

        Try
            If txtFaxCountry_ConInf.Text <> "" Then
                i = Convert.ToInt64(txtFaxCountry_ConInf.Text)
            End If

        Catch
            MsgBox(m_sMsg_0x9f60ac6c_only_NUMBERS_are_allowed)
            txtFaxCountry_ConInf.Text = ""
            txtFaxCountry_ConInf.Text = InputBox(m_sMsg_0xb356f98d_Enter_the_Numeric_value_for_Fax, m_sMsg_0x77304354_COUNTRY_CODE_for_FAX)
        End Try
    End Sub
    ''' <summary>
    ''' Same check as the phone country code, applied to the fax area code. Here the bad text is not
    ''' cleared before the InputBox opens.
    ''' </summary>
    Private Sub txtFaxArea_ConInf_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFaxArea_ConInf.Validating

        Dim i As Int64

        Try
            If txtFaxArea_ConInf.Text <> "" Then
                i = Convert.ToInt64(txtFaxArea_ConInf.Text)
            End If

        Catch
            MsgBox(m_sMsg_0x9f60ac6e_Only_NUMBERS_are_allowed)
            txtFaxArea_ConInf.Text = InputBox(m_sMsg_0x3687599f_Enter_the_Numeric_value_for_Fax, m_sMsg_0x01b4390b_AREA_CODE_for_FAX)
        End Try
    End Sub
    ''' <summary>
    ''' Same check as the phone country code, applied to the fax extension.
    ''' </summary>
    Private Sub txtFaxExt_ConInf_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFaxExt_ConInf.Validating

        Dim i As Int64

        Try
            If txtFaxExt_ConInf.Text <> "" Then
                i = Convert.ToInt64(txtFaxExt_ConInf.Text)
            End If

        Catch
            MsgBox(m_sMsg_0x9f60ac6e_Only_NUMBERS_are_allowed)
            txtFaxExt_ConInf.Text = ""
            txtFaxExt_ConInf.Text = InputBox(m_sMsg_0x200ba7df_Enter_the_Numeric_value_for_Fax, m_sMsg_0x424a40d4_FAX_EXT)
        End Try
    End Sub
    ''' <summary>
    ''' Any text other than the m_sMsg_0x00005f23_Yes value, compared without regard to case, sets
    ''' both override rates to 0 and sends focus straight to cboAcc_RatPri.
    ''' </summary>
    Private Sub cboAcc_RatOve_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboAcc_RatOve.Validating

        If Me.cboAcc_RatOve.Text <> m_sMsg_0x00005f23_Yes Then
            Me.txtOveRatWkEnd.Text = 0
            Me.txtOveRatWkDay.Text = 0
            Me.cboAcc_RatPri.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The end-month combo is shown only when Business.Globals.Country.IsItalyLocal is true, and
    ''' hidden otherwise.
    ''' </summary>
    Private Sub DisplayItaly()
        If Business.Globals.Country.IsItalyLocal Then
            cboxEndMonth.Visible = True
        Else
            cboxEndMonth.Visible = False
        End If
    End Sub
    '********************************************************************************************
    ' Procedure Name        :   SearchZipComAdd()
    '
    ' Purpose               :   Search Zip Code for CITY and STATE
    '
    '********************************************************************************************
    Private Sub SearchZipComAdd()

        ' An empty postcode does nothing. A postcode that IsValidUKZip accepts goes through the
        ' street lookup, which fills the address lines and city, clears the state and sets the
        ' country to 159. Any other postcode goes through the city/state/country lookup.
        If Me.txtZip_ComAdd.TextLength > 0 Then
            Dim DT As DataTable

            If BUSUtility.IsValidUKZip(Me.txtZip_ComAdd.Text) Then

                DT = BUSUtility.GetCityStreetByUKZip(Me.txtZip_ComAdd.Text)
                ' The state is cleared as soon as the UK lookup runs, even when it then returns
                ' Nothing or no rows.
                Me.txtState.Text = ""
                If DT Is Nothing Then Exit Sub

                ' With no rows, the code drops past the focus move, so only the cleared state
                ' changes.
                If DT.Rows.Count <> 0 Then

                    ' A single match is copied straight in, and no picker opens.
                    If DT.Rows.Count = 1 Then  'No need to show selection list
                        Me.txtAdd1_ComAdd.Text = IIf(CStr(DT.Rows(0).Item("Addr1")) = "", "", CStr(DT.Rows(0).Item("Addr1")))
                        Me.txtCity_ComAdd.Text = IIf(CStr(DT.Rows(0).Item("City")) = "", "", CStr(DT.Rows(0).Item("City")))
                        Me.txtAdd2_ComAdd.Text = IIf(CStr(DT.Rows(0).Item("Addr2")) = "", "", CStr(DT.Rows(0).Item("Addr2")))
                        Me.cboCountry_CoAdd.SelectedValue = 159
                    ElseIf DT.Rows.Count > 1 Then
                        'Need to show selection list to user
                        Try
                            ' Using disposes the picker after it closes. RowNumber is read before
                            ' that, and it indexes the same DT that was given to the picker.
                            Using zipsearch As New frmSelectZipCityCountry()
                            zipsearch.DT = DT
                            zipsearch.ShowDialog()
                            ' A negative RowNumber means nothing was picked, and the fields keep
                            ' their values. Errors in the picker are shown by the Catch.
                            If zipsearch.RowNumber >= 0 Then
                                Me.txtAdd1_ComAdd.Text = IIf(CStr(DT.Rows(zipsearch.RowNumber).Item("Addr1")) = "", "", CStr(DT.Rows(zipsearch.RowNumber).Item("Addr1")))
                                Me.txtCity_ComAdd.Text = IIf(CStr(DT.Rows(zipsearch.RowNumber).Item("City")) = "", "", CStr(DT.Rows(zipsearch.RowNumber).Item("City")))
                                Me.txtAdd2_ComAdd.Text = IIf(CStr(DT.Rows(zipsearch.RowNumber).Item("Addr2")) = "", "", CStr(DT.Rows(zipsearch.RowNumber).Item("Addr2")))
                                Me.cboCountry_CoAdd.SelectedValue = 159
                            End If
                            End Using
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                        End Try
                    End If

                    Me.txtAdd1_ComAdd.Focus()
                    Me.txtAdd1_ComAdd.SelectionStart = 0
                    Exit Sub
                End If

            Else
                ' With no rows, neither branch below runs and the fields keep their values.
                DT = BUSUtility.GetCityStateCountryByZip(Me.txtZip_ComAdd.Text)

                If DT.Rows.Count = 1 Then ' No need to show selection list

                    Me.txtCity_ComAdd.Text = IIf(CStr(DT.Rows(0).Item("City")) = "", "", CStr(DT.Rows(0).Item("City")))
                    Me.txtState.Text = IIf(CStr(DT.Rows(0).Item("State")) = "", "", CStr(DT.Rows(0).Item("State")))
                    ' A CountryID above 0 is selected, and anything else selects 0. For example,
                    ' -1 gives 0. IIf evaluates both arguments, so CInt runs on CountryID in
                    ' either case.
                    Me.cboCountry_CoAdd.SelectedValue = IIf(CInt(DT.Rows(0).Item("CountryID")) > 0, CInt(DT.Rows(0).Item("CountryID")), 0)

                ElseIf DT.Rows.Count > 1 Then
                    'Need to show selection list to user
                    Try
                        Using citysearch As New frmSelectZipCityCountry()
                        citysearch.DT = DT
                        citysearch.ShowDialog()
                        If citysearch.RowNumber >= 0 Then
                            Me.txtCity_ComAdd.Text = IIf(CStr(DT.Rows(citysearch.RowNumber).Item("City")) = "", "", CStr(DT.Rows(citysearch.RowNumber).Item("City")))
                            Me.txtState.Text = IIf(CStr(DT.Rows(citysearch.RowNumber).Item("State")) = "", "", CStr(DT.Rows(citysearch.RowNumber).Item("State")))
                            Me.cboCountry_CoAdd.SelectedValue = IIf(CInt(DT.Rows(citysearch.RowNumber).Item("CountryID")) > 0, CInt(DT.Rows(citysearch.RowNumber).Item("CountryID")), 0)
                        End If
                        End Using
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                    End Try
                End If
            End If
        End If
    End Sub

    '********************************************************************************************
    ' Procedure Name        :   SearchZipBilAdd()
    '
    ' Purpose               :   Search Zip Code 
    '
    ' Created               :   24/01/03
    '
    '********************************************************************************************
    Private Sub SearchZipBilAdd()

        ' Works like the company address lookup but fills the billing controls and txtState1. On
        ' the non-UK path, a single match sets only city and state, while a match picked from the
        ' list also sets cboCountry_BilAdd.
        If Me.txtZip_BilAdd.TextLength > 0 Then
            Dim DT As DataTable

            If BUSUtility.IsValidUKZip(Me.txtZip_BilAdd.Text) Then
                DT = BUSUtility.GetCityStreetByUKZip(Me.txtZip_BilAdd.Text)
                Me.txtState1.Text = ""

                ' A Nothing result leaves every billing field as it was, apart from txtState1,
                ' which was cleared just above.
                If DT Is Nothing Then Exit Sub

                If DT.Rows.Count <> 0 Then

                    If DT.Rows.Count = 1 Then  'No need to show selection list

                        Me.txtAdd1_BilAdd.Text = IIf(CStr(DT.Rows(0).Item("Addr1")) = "", "", CStr(DT.Rows(0).Item("Addr1")))
                        Me.txtCity_BilAdd.Text = IIf(CStr(DT.Rows(0).Item("City")) = "", "", CStr(DT.Rows(0).Item("City")))
                        Me.txtAdd2_BilAdd.Text = IIf(CStr(DT.Rows(0).Item("Addr2")) = "", "", CStr(DT.Rows(0).Item("Addr2")))
                        Me.cboCountry_BilAdd.SelectedValue = 159


                    ElseIf DT.Rows.Count > 1 Then
                        'Need to show selection list to user
                        Try
                            Using zipsearch As New frmSelectZipCityCountry()
                            zipsearch.DT = DT
                            zipsearch.ShowDialog()
                            If zipsearch.RowNumber >= 0 Then
                                Me.txtAdd1_BilAdd.Text = IIf(CStr(DT.Rows(zipsearch.RowNumber).Item("Addr1")) = "", "", CStr(DT.Rows(zipsearch.RowNumber).Item("Addr1")))
                                Me.txtCity_BilAdd.Text = IIf(CStr(DT.Rows(zipsearch.RowNumber).Item("City")) = "", "", CStr(DT.Rows(zipsearch.RowNumber).Item("City")))
                                Me.txtAdd2_BilAdd.Text = IIf(CStr(DT.Rows(zipsearch.RowNumber).Item("Addr2")) = "", "", CStr(DT.Rows(zipsearch.RowNumber).Item("Addr2")))
                                Me.cboCountry_BilAdd.SelectedValue = 159
                            End If
                            End Using
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                        End Try

                    End If

                    Me.txtAdd1_BilAdd.Focus()
                    Me.txtAdd1_BilAdd.SelectionStart = 0
                    Exit Sub
                End If

            Else
                ' With no rows, the billing fields are left unchanged.
                DT = BUSUtility.GetCityStateCountryByZip(Me.txtZip_BilAdd.Text)

                If DT.Rows.Count = 1 Then ' No need to show selection list
                    Me.txtCity_BilAdd.Text = IIf(CStr(DT.Rows(0).Item("City")) = "", "", CStr(DT.Rows(0).Item("City")))
                    Me.txtState1.Text = IIf(CStr(DT.Rows(0).Item("State")) = "", "", CStr(DT.Rows(0).Item("State")))

                ElseIf DT.Rows.Count > 1 Then
                    'Need to show selection list to user
                    Try
                        Using citysearch As New frmSelectZipCityCountry()
                        citysearch.DT = DT
                        citysearch.ShowDialog()
                        If citysearch.RowNumber >= 0 Then
                            Me.txtCity_BilAdd.Text = IIf(CStr(DT.Rows(citysearch.RowNumber).Item("City")) = "", "", CStr(DT.Rows(citysearch.RowNumber).Item("City")))
                            Me.txtState1.Text = IIf(CStr(DT.Rows(citysearch.RowNumber).Item("State")) = "", "", CStr(DT.Rows(citysearch.RowNumber).Item("State")))
                            Me.cboCountry_BilAdd.SelectedValue = IIf(CInt(DT.Rows(citysearch.RowNumber).Item("CountryID")) > 0, CInt(DT.Rows(citysearch.RowNumber).Item("CountryID")), 0)
                        End If
                        End Using
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                    End Try
                End If
            End If

        End If
    End Sub

    Private Sub txtAccNum_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAccNum.Validating
        ' Setting e.Cancel keeps focus in the field until the number is no longer reported as a
        ' duplicate. An empty number is checked too. The field shows only while an account is added:
        ' Mono validates every field when the screen closes, and a shown account's own number is no
        ' duplicate.
        If Me.txtAccNum.Visible AndAlso BUSCityLedger.IsDupCLAcct(Me.txtAccNum.Text, -1) Then
            MsgBox(m_sMsg_0x3b3c556f_Account_Number_is_already_used)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Runs on every exit from the postcode box, even if the postcode did not change, so the lookup
    ''' can overwrite address fields the user has edited since.
    ''' </summary>
    Private Sub txtZip_BilAdd_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZip_BilAdd.Leave
        SearchZipBilAdd()
    End Sub

    ''' <summary>
    ''' Same as the billing postcode exit: the company lookup reruns each time focus leaves the box.
    ''' </summary>
    Private Sub txtZip_ComAdd_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZip_ComAdd.Leave
        SearchZipComAdd()
    End Sub

    ''' <summary>
    ''' Once the trimmed text is exactly 3 characters and IsNumeric accepts it, focus moves to the
    ''' next control in tab order. For example, "044" moves focus, while "44" or "4a4" leaves it in
    ''' place.
    ''' </summary>
    Private Sub txtCountry_ConInf_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCountry_ConInf.KeyUp
        If Len(Trim(txtCountry_ConInf.Text)) = 3 Then
            If IsNumeric(Trim(txtCountry_ConInf.Text)) Then
                Dim ctrlNext As Control = GetNextControl(txtCountry_ConInf, True)
                ' The CanFocus check leaves focus where it is when the next control is disabled or
                ' hidden.
                If ctrlNext.CanFocus Then ctrlNext.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same auto-advance as the phone country code, for the fax country code.
    ''' </summary>
    Private Sub txtFaxCountry_ConInf_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFaxCountry_ConInf.KeyUp
        If Len(Trim(txtFaxCountry_ConInf.Text)) = 3 Then
            If IsNumeric(Trim(txtFaxCountry_ConInf.Text)) Then
                Dim ctrlNext As Control = GetNextControl(txtFaxCountry_ConInf, True)
                If ctrlNext.CanFocus Then ctrlNext.Focus()
            End If
        End If
    End Sub

    Private Sub txtArea_ConInf_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtArea_ConInf.KeyUp
        ' The length that triggers the jump comes from VM_App.iTelephonePart1 rather than a fixed
        ' 3, so it follows that setting.
        If Len(Trim(txtArea_ConInf.Text)) = VM_App.iTelephonePart1 Then
            If IsNumeric(Trim(txtArea_ConInf.Text)) Then
                Dim ctrlNext As Control = GetNextControl(txtArea_ConInf, True)
                If ctrlNext.CanFocus Then ctrlNext.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same auto-advance as the phone area code, with the length taken from VM_App.iTelephonePart1.
    ''' </summary>
    Private Sub txtFaxArea_ConInf_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFaxArea_ConInf.KeyUp
        If Len(Trim(txtFaxArea_ConInf.Text)) = VM_App.iTelephonePart1 Then
            If IsNumeric(Trim(txtFaxArea_ConInf.Text)) Then
                Dim ctrlNext As Control = GetNextControl(txtFaxArea_ConInf, True)
                If ctrlNext.CanFocus Then ctrlNext.Focus()
            End If
        End If
    End Sub

End Class
