' Swaps picture-box images on hover and runs a guest lookup when pbLookup is clicked. The hover
' handlers replace each box's image with a highlighted or plain version, fetched by key from the
' "frmPics" set through Globals.Translate. pbLookup_Click validates the chosen search mode and
' writes the criteria onto the shared Globals.LORDATIX_Interface. It then calls either
' ProcessLORDATIX_WS or ProcessLORDATIX, depending on TwoWay.IsWSEnabled, and reads the reply XML
' either into warnings plus LoadGrid or into an error message. mblnLUCanceled is reset before each
' call and checked after it, so a cancel recorded during the wait closes the dialog instead of
' showing results.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business

Partial Public Class frmLORDATIXLookup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the highlighted enrol image while the pointer is over the box; the MouseLeave handler
    ''' below puts the plain image back.
    ''' </summary>
    Private Sub pbEnroll_MouseEnter(sender As Object, e As EventArgs) Handles pbEnroll.MouseEnter
        pbEnroll.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLORDATIX_ER_C")
    End Sub
    Private Sub pbEnroll_MouseLeave(sender As Object, e As EventArgs) Handles pbEnroll.MouseLeave
        pbEnroll.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLORDATIX_ER_G")
    End Sub
    ''' <summary>
    ''' One handler serves both cancel boxes, so it sets the image on sender instead of on a named
    ''' control; DirectCast throws if the handler is ever wired to a control that is not a
    ''' PictureBox.
    ''' </summary>
    Private Sub pbCancel_MouseEnter(sender As Object, e As EventArgs) Handles pbCancel.MouseEnter, pbCancel_LU.MouseEnter
        DirectCast(sender, PictureBox).Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Blue")
    End Sub

    Private Sub pbCancel_MouseLeave(sender As Object, e As EventArgs) Handles pbCancel.MouseLeave, pbCancel_LU.MouseLeave
        DirectCast(sender, PictureBox).Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Grey")
    End Sub

    ''' <summary>
    ''' The select box uses the shared OK images, so it looks like other OK buttons fetched from the
    ''' same set.
    ''' </summary>
    Private Sub pbSelect_MouseEnter(sender As Object, e As EventArgs) Handles pbSelect.MouseEnter
        pbSelect.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub

    Private Sub pbSelect_MouseLeave(sender As Object, e As EventArgs) Handles pbSelect.MouseLeave
        pbSelect.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub

    ''' <summary>
    ''' Validates one of three search modes, writes the criteria onto the shared
    ''' Globals.LORDATIX_Interface, then sends the lookup through the web service when it is enabled and
    ''' through the 2-way server otherwise. Any failed check shows a message, focuses the bad field
    ''' and leaves before anything is sent. Unexpected exceptions are caught at the end, so the
    ''' dialog stays open.
    ''' </summary>
    Private Sub pbLookup_Click(sender As System.Object, e As System.EventArgs) Handles pbLookup.Click
        'Call the 2-way interface lookup
        Dim i As Integer
        ' Collects every warning or error from one reply into a single text, so the user sees one
        ' message box instead of one box per entry.
        Dim sWarningError As String
        Dim sCode As String
        Dim sType As String
        Dim sText As String
        ' Starts False so that only a completed call can lead to the results branch; a False value
        ' after the call is treated as a timeout.
        Dim blnStatus As Boolean = False

        ' Everything from validation to display sits in this Try, so any exception ends in the
        ' Catch below and the dialog stays open.
        Try
            'Clear the grid
            grdGuests.Rows.Count = 1                   'Remove all rows but the header row

            'Setup the search parameters and call the LORDATIX 2-way - 6020 interface
            If rbtByLORDATIX.Checked Then                 'LORDATIX was selected
                ' A member number is accepted only when it is exactly 16 characters long and its
                ' first six characters equal the fixed prefix. For example, a 15-character entry,
                ' or one starting with six other digits, shows the message and returns with
                ' nothing sent. Only MemberNumber is set in this mode, so the other criteria keep
                ' whatever an earlier lookup left there.
                If txtLORDATIXNumber.Text.Length = 16 AndAlso Strings.Left(txtLORDATIXNumber.Text, 6) = "600663" Then
                    Globals.LORDATIX_Interface.MemberNumber = txtLORDATIXNumber.Text
                Else
                    MsgBox(m_sMsg_0x33cd4ab1_Invalid_LORDATIX_Number)
                    txtLORDATIXNumber.Focus()
                    Exit Sub
                End If
            ElseIf rbtByEMail.Checked Then
                ' The empty check short-circuits, so Utility.IsValidEMail only sees non-empty
                ' text; the name, city and postal fields are not cleared in this mode.
                If txtEMailLU.Text <> "" AndAlso Utility.IsValidEMail(txtEMailLU.Text) Then
                    ' LORDATIX_Interface is global and keeps the values from the previous lookup, so
                    ' the member number is blanked here. Otherwise it would go out alongside the
                    ' e-mail address.
                    Globals.LORDATIX_Interface.MemberNumber = ""
                    Globals.LORDATIX_Interface.EMailAddress = txtEMailLU.Text
                Else
                    MsgBox(m_sMsg_0x12d65c5a_Invalid_EMail_Address)
                    txtEMailLU.Focus()
                    Exit Sub
                End If
            Else
                'By the first and last name, city and/or zip code
                If Trim(txtFirstName.Text) <> "" AndAlso Trim(txtLastName.Text) <> "" AndAlso Trim(txtCity.Text) <> "" Then
                    'Verify that the last name is at least three chars
                    If Trim(txtLastName.Text).Length < 3 Then
                        ' Both lengths are measured on trimmed text, so a last name typed as " Li
                        ' " counts as 2 characters and is rejected before any criteria are
                        ' written.
                        MsgBox(m_sMsg_0xdc4fb3ce_Last_Name_search_requires_a_min)
                        txtLastName.Focus()
                        Exit Sub
                    End If
                    'If enter city only, make sure it is at least three full chars
                    If Trim(txtCity.Text).Length < 3 Then
                        ' Same trimmed-length rule for the city, checked only after the last name
                        ' has passed.
                        MsgBox(m_sMsg_0xc5c074f1_City_search_requires_a_minimum_)
                        txtCity.Focus()
                        Exit Sub
                    End If
                    'Appears to be OK - Set the search parms
                    Globals.LORDATIX_Interface.MemberNumber = ""
                    ' Together with the line above, this blanks both single-key fields so that
                    ' only the name criteria go out; the state is copied even when it is blank.
                    Globals.LORDATIX_Interface.EMailAddress = ""
                    Globals.LORDATIX_Interface.SurName = Trim(txtLastName.Text)
                    Globals.LORDATIX_Interface.GivenName = Trim(txtFirstName.Text)
                    Globals.LORDATIX_Interface.City = Trim(txtCity.Text)
                    Globals.LORDATIX_Interface.StateCode = Trim(txtState.Text)
                    If cboLookupCountry.Text <> "" Then
                        ' The test is on the displayed text, so an empty combo sends an empty
                        ' country code; Option Strict Off lets SelectedValue, an Object, go to
                        ' GetCountryCodeByID without a cast.
                        Globals.LORDATIX_Interface.CountryCode = Utility.GetCountryCodeByID(cboLookupCountry.SelectedValue, True)
                    Else
                        Globals.LORDATIX_Interface.CountryCode = ""
                    End If
                    If Trim(txtZip.Text) <> "" Then
                        ' Only the first five characters of the trimmed postcode are sent; for
                        ' example "12345-6789" becomes "12345", and a four-character entry is sent
                        ' unchanged.
                        Globals.LORDATIX_Interface.PostalCode = Strings.Left(Trim(txtZip.Text), 5)
                    Else
                        Globals.LORDATIX_Interface.PostalCode = ""
                    End If
                Else
                    MsgBox(m_sMsg_0x6b299437_Please_enter_search_criteria)
                    txtFirstName.Focus()
                    Exit Sub
                End If
            End If

            'Make the request
            If Globals.LicenseKey.CRBestWestern2 Then
                ' When the license flag is set, the CR2 device must report active given the 15000
                ' argument; otherwise the lookup stops here, after the criteria have already been
                ' written but before either path is called.
                If Not Globals.DeviceServer.isDevActive("CR2", 15000) Then
                    MsgBox(m_sMsg_0xd954de31_Two_Way_interface_is_not_active, MsgBoxStyle.OkOnly, m_sMsg_0x407fa361_Failed)
                    Exit Sub
                End If
            End If

            ' Picks the transport: web service when enabled, otherwise the 2-way server in the
            ' Else branch; both branches follow the same flow.
            If TwoWay.IsWSEnabled Then

                ' Cleared before the call so that a cancel left over from an earlier lookup cannot
                ' close the dialog after this one.
                mblnLUCanceled = False

                'Make the request - use the webservice and alert the user
                Cursor.Current = Cursors.WaitCursor
                ' The timer and the wait cursor cover only the blocking call and are switched off
                ' as soon as it returns.
                tmrCancel.Start()
                ' The web service reply is read from LORDATIX_WS_RET_XML. The 2-way path reads LORDATIX_XML
                ' instead, and the flag passed to LoadGrid has to match the path used.
                blnStatus = Globals.LORDATIX_Interface.ProcessLORDATIX_WS(enFNCodesToTW.fcnLORDATIX_Lookup_WS, enQuePrio.priLORDATIX, 30000)
                tmrCancel.Stop()
                Cursor.Current = Cursors.Default

                ' The lookup cancel box is hidden after every call, whatever the result.
                pbCancel_LU.Visible = False

                If blnStatus Then
                    ' A cancel is checked only when the call succeeded; the dialog then closes
                    ' with Cancel before any reply is read or shown.
                    If mblnLUCanceled Then                                      'User canceled the Lookup
                        mblnLUCanceled = False
                        Me.DialogResult = DialogResult.Cancel
                        Me.Close()
                        Exit Sub
                    End If

                    ' The reply counts as a success only if it contains the "<Success" text,
                    ' matched without regard to case. Otherwise the Else branch reads the same
                    ' reply as a list of errors.
                    If InStr(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success", CompareMethod.Text) > 0 Then
                        'Error or Warning
                        'Show the results if there are warnings
                        sWarningError = ""
                        ' CountXML gives the loop's upper bound; with zero warnings the loop does
                        ' not run, sWarningError stays empty and no box appears. With two
                        ' warnings, i runs 1 and 2 and each adds its own block.
                        For i = 1 To VM_Xml.CountXML(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Warnings>", "</Warnings>", "<Warning")
                            'Error or warning
                            sCode = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Warnings>", "Code", "'", i, False)
                            sType = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Warnings>", "Type", "'", i, False)
                            sText = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Warnings>", "<Warning", ">", i, False)
                            sWarningError = sWarningError & vbCrLf & "Warning Code: " & sCode & " Type: " & sType & " '" & sText & "'" & vbCrLf
                        Next i

                        'Display the Warning Message
                        If sWarningError <> "" Then
                            ' The grid is loaded on the next line whether or not this box was
                            ' shown.
                            MsgBox(sWarningError, MsgBoxStyle.Information, m_sMsg_0x5cd13a26_Lookup_Warnings)
                        End If
                        'Display the members found
                        LoadGrid(True)      'Using the LORDATIX WebService
                    Else
                        'Error
                        sWarningError = ""
                        ' Same counting loop over the Errors section; with no error entries the
                        ' message box below still opens, with empty text.
                        For i = 1 To VM_Xml.CountXML(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "</Errors>", "<Error")
                            'Error or warning
                            sCode = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "Code", "'", i, False)
                            sType = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "Type", "'", i, False)
                            ' Prefers the ShortText attribute and falls back on the bounded
                            ' "<Error" text only when that attribute comes back empty.
                            sText = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "ShortText", "'", i, False)
                            If sText = "" Then sText = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "<Error", ">", i, False)
                            ' Code 546 is replaced by the no-profiles text and a prompt to
                            ' re-enter; with Option Compare Text in force, the comparison ignores
                            ' case. Each 546 entry adds that text again.
                            If sCode = "546" Then
                                sWarningError = sWarningError & vbCrLf & m_sMsg_0x5278a61e_No_LORDATIX_profiles_were_found_with & vbCrLf & vbCrLf &
                                                m_sMsg_0x110f7570_Please_reenter & vbCrLf
                            Else
                                sWarningError = sWarningError & vbCrLf & m_sMsg_0x48045d00_Error_Code & ": " & sCode & " " & m_sMsg_0x00053e65_Type & ": " & sType & " '" & sText & "'" & vbCrLf
                            End If
                        Next i
                        'Display the Error Message
                        If InStr(sWarningError, "Chilkat", CompareMethod.Text) > 0 Then
                            ' If any collected error mentions the library name tested above, a
                            ' generic critical message comes first. The details appear only on
                            ' Yes, and DefaultButton2 makes No the default.
                            If MsgBox(m_sMsg_0xf2502713_A_critical_error_has_occured & vbCrLf & vbCrLf &
                                          m_sMsg_0xe4e05ac0_Would_you_like_to_see_the_detai, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                MsgBox(sWarningError, MsgBoxStyle.Information, m_sMsg_0x246fd191_Lookup_Errors)
                            End If
                        Else
                            MsgBox(sWarningError, MsgBoxStyle.Information, m_sMsg_0x246fd191_Lookup_Errors)
                        End If
                    End If
                Else
                    ' A False status is reported as a timeout. OK leaves the dialog open so the
                    ' user can search again, and Cancel closes it with a Cancel result.
                    If MsgBox(m_sMsg_0x13176f76_Timeout_BW_did_not_respond & vbCrLf & vbCrLf &
                                  m_sMsg_0x7736612a_Click_OK_to_continue_or_Cancel_, MsgBoxStyle.OkCancel, m_sMsg_0x2610af9a_TimeOut_Error) = MsgBoxResult.Cancel Then
                        Me.DialogResult = DialogResult.Cancel
                        Me.Close()
                        Exit Sub
                    End If
                End If
            Else
                'Make the request - use the 2-way server and alert the user
                mblnLUCanceled = False

                Cursor.Current = Cursors.WaitCursor
                tmrCancel.Start()
                ' The 2-way call uses the same priority and the same 30000 argument as the web
                ' service call, but its reply is read from LORDATIX_XML.
                blnStatus = Globals.LORDATIX_Interface.ProcessLORDATIX(enFNCodesToTW.fcnLORDATIX_Lookup, enQuePrio.priLORDATIX, 30000)
                tmrCancel.Stop()
                Cursor.Current = Cursors.Default
                ' Hidden here as well, so both paths leave the cancel box in the same state.
                pbCancel_LU.Visible = False

                If blnStatus Then
                    If mblnLUCanceled Then                                      'User canceled the Lookup
                        mblnLUCanceled = False
                        Me.DialogResult = DialogResult.Cancel
                        Me.Close()
                        Exit Sub
                    End If
                    ' Same success test as the web service branch, applied to the 2-way reply.
                    If InStr(Globals.LORDATIX_Interface.LORDATIX_XML, "<Success", CompareMethod.Text) > 0 Then
                        'Error or Warning
                        'Show the results if there are warnings
                        sWarningError = ""
                        For i = 1 To VM_Xml.CountXML(Globals.LORDATIX_Interface.LORDATIX_XML, "<Warnings>", "</Warnings>", "<Warning")
                            'Error or warning
                            sCode = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_XML, "<Warnings>", "Code", "'", i, False)
                            sType = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_XML, "<Warnings>", "Type", "'", i, False)
                            sText = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_XML, "<Warnings>", "<Warning", ">", i, False)
                            ' Warning labels here come from the message fields, while the web
                            ' service branch writes fixed English labels.
                            sWarningError = sWarningError & vbCrLf & m_sMsg_0xf8514f6d_Warning_Code & ": " & sCode & " " & m_sMsg_0x00053e65_Type & ": " & sType & " '" & sText & "'" & vbCrLf
                        Next i

                        'Display the Warning Message
                        If sWarningError <> "" Then MsgBox(sWarningError, MsgBoxStyle.Information, m_sMsg_0x246fd191_Lookup_Errors)
                        'Display the members found
                        LoadGrid(False)                                         'Using the LORDATIX 2Way
                    Else
                        'Error
                        sWarningError = ""
                        For i = 1 To VM_Xml.CountXML(Globals.LORDATIX_Interface.LORDATIX_XML, "<Errors>", "</Errors>", "<Error")
                            'Error or warning
                            sCode = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_XML, "<Errors>", "Code", "'", i, False)
                            sType = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_XML, "<Errors>", "Type", "'", i, False)
                            ' Unlike the web service branch, the error text is taken only from the
                            ' bounded "<Error" text, with no ShortText lookup first.
                            sText = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_XML, "<Errors>", "<Error", ">", i, False)
                            If sCode = "546" Then
                                sWarningError = sWarningError & vbCrLf & m_sMsg_0x5278a61e_No_LORDATIX_profiles_were_found_with & vbCrLf & vbCrLf &
                                                m_sMsg_0x110f7570_Please_reenter & vbCrLf
                            Else
                                sWarningError = sWarningError & vbCrLf & m_sMsg_0x48045d00_Error_Code & ": " & sCode & " " & m_sMsg_0x00053e65_Type & ": " & sType & " '" & sText & "'" & vbCrLf
                            End If
                        Next i
                        'Display the Error Message
                        If InStr(sWarningError, "Chilkat", CompareMethod.Text) > 0 Then
                            ' Same two-step display as the web service branch: generic message
                            ' first, details only on Yes.
                            If MsgBox(m_sMsg_0xf2502713_A_critical_error_has_occured & vbCrLf & vbCrLf &
                                          m_sMsg_0xe4e05ac0_Would_you_like_to_see_the_detai, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                MsgBox(sWarningError, MsgBoxStyle.Information, m_sMsg_0x246fd191_Lookup_Errors)
                            End If
                        Else
                            MsgBox(sWarningError, MsgBoxStyle.Information, m_sMsg_0x246fd191_Lookup_Errors)
                        End If
                    End If
                Else
                    ' Same timeout handling as the web service branch.
                    If MsgBox(m_sMsg_0x13176f76_Timeout_BW_did_not_respond & vbCrLf & vbCrLf &
                      m_sMsg_0x7736612a_Click_OK_to_continue_or_Cancel_, MsgBoxStyle.OkCancel, m_sMsg_0x2610af9a_TimeOut_Error) = MsgBoxResult.Cancel Then
                        Me.DialogResult = DialogResult.Cancel
                        Me.Close()
                        Exit Sub
                    End If
                End If

            End If


        Catch ex As Exception
            ' Restores the cursor and stops the timer, since the exception may have come from
            ' inside the lookup call while both were still active.
            Cursor.Current = Cursors.Default
            tmrCancel.Stop()
            ' The exception text is shown only if the user picks Yes; after either answer the
            ' handler returns and the dialog stays open.
            If MsgBox(m_sMsg_0xf2502713_A_critical_error_has_occured & vbCrLf & vbCrLf &
                            m_sMsg_0xe4e05ac0_Would_you_like_to_see_the_detai, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                MsgBox(ex.Message)
            End If
        End Try
    End Sub
End Class
