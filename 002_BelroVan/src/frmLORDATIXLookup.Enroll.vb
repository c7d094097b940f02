' Enrolls a guest from the enrolment fields on this form. Every field is checked in a fixed order,
' and the first failure throws an exception whose message the Catch block shows. Fields that pass
' are copied into the shared LORDATIX_Interface object. The request then goes through
' LORDATIX_WS_Enroll when IsWSEnabled is true, and otherwise through ProcessLORDATIX, whose XML
' reply gives the new member number, tier, warnings or errors. After a successful non-web-service
' enrolment, pbPrintRep prints a letter. Option Compare Text makes the plain "=" string
' comparisons here case-insensitive.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Utility
Imports BelroVan.Business.TwoWay

Partial Public Class frmLORDATIXLookup
    Inherits System.Windows.Forms.Form

#Region "Enroll"

    Private Sub pbEnroll_Click(sender As Object, e As EventArgs) Handles pbEnroll.Click
        Dim iWarning As Integer
        Dim sErrorCode As String
        Dim sErrorType As String
        Dim sErrorDesc As String
        Dim sMsg As String
        ' sPrefix is put in front of each validation message. Every check throws, so only the
        ' first failing field is reported, and the Catch shows it without closing the form.
        Dim sPrefix As String = Me.m_sMsg_0xd2ef926a_LORDATIX_Enrollment_requires_valid & " "
        Dim bDuplicateMemberFound As Boolean = False


        Try

            ' The partner account number is checked only when optMiles is selected, and it is
            ' checked before any name or address field.
            If optMiles.Checked Then
                Dim bReturn As Boolean = Me.ValidatePartnerAccNum()
                If Not bReturn Then
                    Throw New Exception(Me.m_sMsg_0xc931b200_Partner_account_number_is_not_)
                End If
            End If


            ' Title is required only when the lblTitle caption starts with "^". For example, a
            ' caption of "^Title" with a blank combo fails, while a caption without "^" copies the
            ' trimmed title even when it is empty.
            If Strings.Left(lblTitle.Text, 1) = "^" AndAlso RTrim$(cboEnroll_Title.Text) = "" Then
                Throw New Exception(sPrefix & "'" & Me.m_sMsg_0x0052e2a5_Title & "'!")
            Else
                LORDATIX_Interface.Title = Trim$(cboEnroll_Title.Text)
            End If

            If Trim$(txtEnroll_FirstName.Text) = "" Then
                Throw New Exception(sPrefix & "'" & Me.m_sMsg_0x546483bb_First_Name & "'!")
            Else
                LORDATIX_Interface.GivenName = Trim$(txtEnroll_FirstName.Text)
                LORDATIX_Interface.MiddleName = Trim$(txtEnroll_MiddleName.Text)
            End If

            If Trim$(txtEnroll_LastName.Text) = "" Then
                Throw New Exception(sPrefix & "'" & Me.m_sMsg_0x646487ff_Last_Name & "'!")
            Else
                LORDATIX_Interface.SurName = Trim$(txtEnroll_LastName.Text)
                LORDATIX_Interface.Suffix = Trim$(txtEnroll_Suffix.Text)
            End If

            ' A SelectedValue of 2 makes the company name required. Any other address type writes
            ' an empty CompanyName, so a value left from an earlier entry is not sent.
            If cboEnroll_AddressType.SelectedValue = 2 Then
                If (txtCompanyName.Text.Trim = "") Then
                    Throw New Exception(sPrefix & Me.m_sMsg_0x4535fda1_Company_Name_for_Business_Add)
                End If
                LORDATIX_Interface.CompanyName = txtCompanyName.Text.Trim
            Else
                LORDATIX_Interface.CompanyName = ""
            End If

            If Trim$(txtEnroll_Address1.Text) = "" Then
                Throw New Exception(sPrefix & "'" & Me.m_sMsg_0x47234243_Address & "'!")
            Else
                LORDATIX_Interface.AddressLine1 = Trim$(txtEnroll_Address1.Text)
                ' AddressType is stored as the string form of the selected combo value, not as a
                ' number.
                LORDATIX_Interface.AddressType = CStr(cboEnroll_AddressType.SelectedValue)
                LORDATIX_Interface.AddressLine2 = Trim$(txtEnroll_Address2.Text)
            End If


            If Trim$(txtEnroll_City.Text) = "" Then
                Throw New Exception(sPrefix & "'" & Me.m_sMsg_0x00045e39_City & "'!")
            Else
                LORDATIX_Interface.City = txtEnroll_City.Text
                LORDATIX_Interface.PostalCode = Trim$(txtEnroll_Zip.Text)
            End If

            If Trim$(txtEnroll_PhoneNumber.Text) = "" Then
                Throw New Exception(sPrefix & "'" & Me.m_sMsg_0x7496daba_Phone_Number & "'!")
            Else
                LORDATIX_Interface.PhoneNumber = OnlyNumeric(txtEnroll_PhoneNumber.Text)
                ' CInt of a SelectedValue that is Nothing gives 0, so an unselected phone location
                ' or phone type is sent as 0 rather than rejected.
                LORDATIX_Interface.PhoneUseType = CInt(cboEnroll_PhoneLocation.SelectedValue)
                LORDATIX_Interface.PhoneTechType = CInt(cboEnroll_PhoneType.SelectedValue)
            End If


            ' The presence test uses the combo text, but the code that is stored comes from
            ' GetCountryCodeByID with the selected ID and mblnIsWSEnabled.
            If cboEnrollCountry.Text = "" Then
                Throw New Exception(sPrefix & "'" & Me.m_sMsg_0x35b0011c_Country_Code & "'!")
            Else
                LORDATIX_Interface.CountryCode = GetCountryCodeByID(CInt(cboEnrollCountry.SelectedValue), mblnIsWSEnabled)
            End If

            ' Only USA, CAN and AUS get state and postal checks, and any other country passes with
            ' whatever state and postal values were entered. For AUS the trimmed postal code must
            ' have length 4 or 2, so "2000" passes and "200" fails.
            Select Case CType(cboEnrollCountry.SelectedValue, enCountryCode)
                Case enCountryCode.USA
                    If Not IsValidUSState(txtEnroll_State.Text) Then
                        Throw New Exception(sPrefix & "'" & Me.m_sMsg_0x62745c67_State_Code & "'!")
                    End If

                    If txtEnroll_Zip.Text.Length <> 5 Then
                        Throw New Exception(sPrefix & "'" & Me.m_sMsg_0x27e40fa1_Postal_Code & "'!")
                    End If
                Case enCountryCode.CAN
                    If Not IsValidCanadianState(txtEnroll_State.Text) Then
                        Throw New Exception(sPrefix & "'" & Me.m_sMsg_0x62745c67_State_Code & "'!")
                    End If
                    If Not IsValidCanadianZip(txtEnroll_Zip.Text) Then
                        Throw New Exception(sPrefix & "'" & Me.m_sMsg_0x27e40fa1_Postal_Code & "'!")
                    End If
                Case enCountryCode.AUS
                    If Not IsValidAustralianState(txtEnroll_State.Text) Then
                        Throw New Exception(sPrefix & "'" & Me.m_sMsg_0x62745c67_State_Code & "'!")
                    End If

                    If (Trim(txtEnroll_Zip.Text).Length <> 4) AndAlso (Trim(txtEnroll_Zip.Text).Length <> 2) Then
                        Throw New Exception(sPrefix & "'" & Me.m_sMsg_0x27e40fa1_Postal_Code & "'!")
                    End If

            End Select

            ' The state is copied after the country checks, so it is stored trimmed for every
            ' country, including those that were not validated.
            LORDATIX_Interface.StateCode = Trim$(txtEnroll_State.Text)


            ' Email fields are checked and copied only while no member number is set. Otherwise
            ' LORDATIX_Interface keeps whatever email values it already holds.
            If LORDATIX_Interface.MemberNumber = "" Then

                If (rbEnroll_EMailOptIn.Checked) Then
                    If (Trim$(txtEnroll_EmailAddress.Text) = "") Then
                        Throw New Exception(sPrefix & Me.m_sMsg_0xd34a1d7c_EMail_for_Email_Opt_In)
                    ElseIf Not IsValidEMail(Trim$(txtEnroll_EmailAddress.Text)) Then
                        Throw New Exception(sPrefix & Me.m_sMsg_0xd34a1d7c_EMail_for_Email_Opt_In)
                    End If
                End If

                ' A non-empty address must always be valid. An empty one is refused only when
                ' IsEmailReq4LORDATIXEnroll says email is required.
                If (Trim$(txtEnroll_EmailAddress.Text) <> "" AndAlso Not IsValidEMail(Trim$(txtEnroll_EmailAddress.Text))) OrElse (Trim$(txtEnroll_EmailAddress.Text) = "" AndAlso IsEmailReq4LORDATIXEnroll()) Then
                    Throw New Exception(sPrefix & "'" & Me.m_sMsg_0x0041b7fc_EMail & "'!")
                Else
                    LORDATIX_Interface.EMailAddress = Trim$(txtEnroll_EmailAddress.Text)
                    LORDATIX_Interface.EMailType = CInt(cboEnroll_EmailType.SelectedValue)
                    LORDATIX_Interface.EMailOptIn = rbEnroll_EMailOptIn.Checked
                    LORDATIX_Interface.MailOptIn = rbEnroll_MailOptIn.Checked
                End If
            End If

            ' The front desk, promotion and partner values are copied whether or not the email
            ' block above ran.
            LORDATIX_Interface.FrontDeskCode = Trim$(txtFrontDeskID.Text)

            'Optional promotion code and partner selection
            LORDATIX_Interface.BWPromotionCodeID = CInt(CboBWPromotionCode.SelectedValue)
            ' As with the phone combos, a partner combo with no selection becomes 0 through CInt.
            LORDATIX_Interface.BWPartnerID = CInt(cboPartners.SelectedValue)

            ' When LicenseKey.CRZalriTro2 is set, the "CR2" device must report active. If it does
            ' not, the method shows a message and returns without enrolling and without passing
            ' through the Catch, and the values already written to LORDATIX_Interface stay there.
            If LicenseKey.CRZalriTro2 Then
                If DeviceServer.isDevActive("CR2", 15000) = False Then
                    MsgBox(m_sMsg_0xd954de31_Two_Way_interface_is_not_active, MsgBoxStyle.OkOnly, m_sMsg_0x407fa361_Failed)
                    Exit Sub
                End If
            End If

            ' The wait cursor is set before either path. In the non-web-service path it is reset
            ' once ProcessLORDATIX returns True, or in the Catch.
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' The web-service path hands the whole enrolment to LORDATIX_WS_Enroll, so the
            ' existing-member check below applies only to the other path.
            If IsWSEnabled() Then
                LORDATIX_WS_Enroll()
            Else

                If LORDATIX_Interface.MemberNumber <> "" Then
                    Throw New Exception(Me.m_sMsg_0xdc5d7828_Guest_already_has_a_LORDATIX_Number)
                End If

                ' The enrolment request is sent at guest priority. A False return is handled as a
                ' timeout, and a True return means the reply is in LORDATIX_XML.
                If (LORDATIX_Interface.ProcessLORDATIX(enFNCodesToTW.Fn6021_LORDATIX_guest_Enrollment_request, enQuePrio.Guest, 30000)) Then
                    System.Windows.Forms.Cursor.Current = Cursors.[Default]

                    ' Success is detected by a case-insensitive substring search for "<Success".
                    ' Any reply without it is handled as a failure, and its Errors section is
                    ' parsed.
                    If InStr(LORDATIX_Interface.LORDATIX_XML, "<Success", CompareMethod.Text) > 0 Then

                        ' The member number and tier come from the ID and Instance attributes of
                        ' the first "<UniqueID " element, with a single quote as the value
                        ' delimiter.
                        LORDATIX_Interface.MemberNumber = VM_Xml.GetXML(LORDATIX_Interface.LORDATIX_XML, "<UniqueID ", "ID", "'", 1, False)

                        LORDATIX_Interface.ClubTier = VM_Xml.GetXML(LORDATIX_Interface.LORDATIX_XML, "<UniqueID ", "Instance", "'", 1, False)
                        ' An empty Instance attribute leaves the tier as "BLUE".
                        If LORDATIX_Interface.ClubTier = "" Then LORDATIX_Interface.ClubTier = "BLUE"

                        sMsg = ""
                        ' CountXML counts the "<Warning" entries inside the Warnings element. Each
                        ' index reads that entry's Code, Type and text, and with no warnings sMsg
                        ' stays empty, so the success box shows only the name, number and tier.
                        For iWarning = 1 To VM_Xml.CountXML(LORDATIX_Interface.LORDATIX_XML, "<Warnings>", "</Warnings>", "<Warning")
                            sErrorCode = VM_Xml.GetXML(LORDATIX_Interface.LORDATIX_XML, "<Warnings>", "Code", "'", iWarning, False)
                            sErrorType = VM_Xml.GetXML(LORDATIX_Interface.LORDATIX_XML, "<Warnings>", "Type", "'", iWarning, False)
                            sErrorDesc = VM_Xml.GetXML(LORDATIX_Interface.LORDATIX_XML, "<Warnings>", "<Warning", ">", iWarning, False)
                            sMsg = sMsg & vbCrLf & Me.m_sMsg_0xf8514f6d_Warning_Code & ": " & sErrorCode & " " & Me.m_sMsg_0x00053e65_Type & ": " & sErrorType & " '" & sErrorDesc & "'" & vbCrLf
                        Next

                        MsgBox(Me.m_sMsg_0x7c0e34d0_Successfully_enrolled & " '" & LORDATIX_Interface.GivenName & " " & LORDATIX_Interface.SurName & "' !" & vbCrLf & vbCrLf & _
                               Me.m_sMsg_0x0011e050_New_LORDATIX_Number & ": '" & LORDATIX_Interface.MemberNumber & "'" & " " & Me.m_sMsg_0x204a2513_Tier_Level & ": " & _
                               LORDATIX_Interface.ClubTier & vbCrLf & vbCrLf & sMsg)

                        ' The letter is printed after the success box has been dismissed.
                        ' pbPrintRep reports its own errors, so a print failure still lets the
                        ' form close with OK.
                        pbPrintRep(LORDATIX_Interface.MemberNumber, LORDATIX_Interface.GivenName, LORDATIX_Interface.SurName, _
                                   LORDATIX_Interface.AddressLine1 & " " & LORDATIX_Interface.AddressLine2, LORDATIX_Interface.City, _
                                   LORDATIX_Interface.StateCode, LORDATIX_Interface.PostalCode)

                        ' LORDATIXMode and DialogResult tell the caller that an enrolment, not a
                        ' lookup, completed.
                        LORDATIXMode = enLORDATIXMode.LORDATIX_Enroll
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    Else

                        sMsg = ""
                        ' Errors are collected in the same way as warnings. Each entry adds a line
                        ' with its code, type and description to sMsg.
                        For iWarning = 1 To VM_Xml.CountXML(LORDATIX_Interface.LORDATIX_XML, "<Errors>", "</Errors>", "<Error")
                            sErrorCode = VM_Xml.GetXML(LORDATIX_Interface.LORDATIX_XML, "<Errors>", "Code", "'", iWarning, False)
                            sErrorType = VM_Xml.GetXML(LORDATIX_Interface.LORDATIX_XML, "<Errors>", "Type", "'", iWarning, False)
                            sErrorDesc = VM_Xml.GetXML(LORDATIX_Interface.LORDATIX_XML, "<Errors>", "<Error", ">", iWarning, False)
                            sMsg = sMsg & vbCrLf & Me.m_sMsg_0x48045d00_Error_Code & ": " & sErrorCode & " " & Me.m_sMsg_0x00053e65_Type & ": " & sErrorType & " '" & sErrorDesc & "'" & vbCrLf
                            'Duplicate member
                            If (InStr(LCase(sErrorDesc), "duplicate") > 0) And (sErrorCode = 366 Or sErrorCode = 622 Or sErrorCode = 623) Then
                                bDuplicateMemberFound = True
                            End If
                        Next
                        'Duplicate member
                        If (bDuplicateMemberFound = True) Then
                            ' On a duplicate the form switches to lookup mode, selects the
                            ' name/address search and reruns the load handler with the same sender
                            ' and arguments. The form stays open so the existing member can be
                            ' searched for.
                            MsgBox(Me.m_sMsg_0x2a370dfc_DUPLICATE_MEMBER_FOUND_USE_LOO)
                            LORDATIXMode = enLORDATIXMode.LORDATIX_Lookup
                            rbtNameAddr.Checked = True
                            frmLORDATIXLookup_Load(sender, e)
                        Else
                            MsgBox(Me.m_sMsg_0xfc12be9d_Enroll_Unsuccessful & vbCrLf & sMsg)
                        End If

                    End If
                Else
                    ' Cancel closes the form with DialogResult.Cancel. OK leaves the form open
                    ' with the entered data, so enrolment can be tried again later.
                    If MsgBox(Me.m_sMsg_0xcc5522a9_A_timeout_has_occurred_but_the_ & " " & vbCrLf & vbCrLf & _
                              Me.m_sMsg_0xda87f560_Please_wait_10_minutes_and_perf & vbCrLf & vbCrLf & _
                              Me.m_sMsg_0x7736612a_Click_OK_to_continue_or_Cancel_, _
                              MsgBoxStyle.OkCancel, Me.m_sMsg_0x2610af9a_TimeOut_Error) = MsgBoxResult.Cancel Then
                        Me.DialogResult = Windows.Forms.DialogResult.Cancel
                        Me.Close()
                    End If
                End If
            End If

        Catch ex As Exception
            ' Every validation failure and unexpected error ends here, which resets the cursor and
            ' shows the message while the form stays open.
            System.Windows.Forms.Cursor.Current = Cursors.[Default]
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the BW_EnrollLetter report, fills its seven parameters from the arguments and prints
    ''' one collated copy of pages 1 to 10 to the report's printer. The parameter names must match
    ''' those defined in the report.
    ''' </summary>
    Private Sub pbPrintRep(ByVal sCardNumber As String, ByVal sFName As String, ByVal sLName As String, ByVal sStreet As String, ByVal sCity As String, ByVal sState As String, ByVal sZip As String)
        Dim oRep As CrystalDecisions.CrystalReports.Engine.ReportDocument

        ' Loading the report is inside the Try, so a missing report file is shown here and the
        ' caller still completes the enrolment.
        Try
            oRep = BelroVan.Business.ReportFactory.Get("BW_EnrollLetter", False, False)
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            oRep.SetParameterValue("FirstName", sFName)
            oRep.SetParameterValue("LastName", sLName)
            oRep.SetParameterValue("CardNumber", sCardNumber)
            oRep.SetParameterValue("Street", sStreet)
            oRep.SetParameterValue("City", sCity)
            oRep.SetParameterValue("State", sState)
            oRep.SetParameterValue("Zip", sZip)
            oRep.PrintToPrinter(1, True, 1, 10)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' The cursor is reset whether printing succeeds or fails. This also covers the case
            ' where the report fails to load before the wait cursor was set.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub


#End Region


End Class
