' Looks up a guest's loyalty profile from the reservation form and handles several field and
' button events on the same form. The lookup handler loads the guest fields into the shared
' LORDATIX_Interface object and opens the lookup dialog. It then reads the returned mode and
' writes the profile back into the fields, asking the user first when an existing guest's name or
' address differs. The other handlers recompute departure from nights, show the group calendar and
' pending messages, validate email and room count, and check group room availability with a
' password override. Option Compare Text makes every = and <> string comparison in this file
' case-insensitive, including the override password check.
Option Compare Text

#Region "Imports"

Imports BelroVan.Business
Imports BelroVan.Controls
Imports BelroVan.Shared.Services
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports BelroVan.Shared.Contracts

#End Region

 '-----------------------------------------------------------------------------
''' # FroRes functionality.
''' <summary>
''' FroRes functionality.
''' </summary>
''' <remarks></remarks>
Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form

#Region "Declarations"


#End Region

#Region "LORDATIX Guest Profile Lookup"

    ''' <summary>
    ''' Opens the profile lookup dialog seeded with the current form values. It is called with a
    ''' Nothing sender from code to open the dialog in enroll mode; otherwise enrolling depends on
    ''' the reservation's state.
    ''' </summary>
    Private Sub pbLORDATIXLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbLORDATIXLookup.Click
        Dim frmLORDATIX As frmLORDATIXLookup
        Dim bAddressNameChecks As Boolean = False  '# H7026
        Dim bNameAddressChange As Boolean = False  '# H7026
        Dim bEnroll As Boolean = False

        '#Initialize LORDATIX Values
        LORDATIX_Interface.LORDATIX_Clear()
        ' Only the digits of the member ID are sent, so any spaces or dashes typed in the field
        ' are dropped.
        LORDATIX_Interface.MemberNumber = Utility.OnlyNumeric(txtFranchiseMemberID.Text)
        LORDATIX_Interface.FrontDeskCode = ""
        LORDATIX_Interface.ClubTier = mstrLORDATIXTier
        LORDATIX_Interface.BWPromotionCodeID = mstrLORDATIX_PromotionCodeID        '# H8033 2016.11.08
        LORDATIX_Interface.GivenName = txtFName.Text
        LORDATIX_Interface.SurName = txtLName.Text
        LORDATIX_Interface.AddressLine1 = txtAddr1.Text
        LORDATIX_Interface.AddressLine2 = txtAddr2.Text
        LORDATIX_Interface.City = txtCity.Text
        LORDATIX_Interface.StateCode = txtState.Text
        LORDATIX_Interface.PostalCode = txtZip.Text
        ' The phone is sent as the trimmed area code followed by the digits of the number; the
        ' separate country code field is not included.
        LORDATIX_Interface.PhoneNumber = RTrim(txtAreaCode.Text) & Utility.OnlyNumeric(txtTelephone.Text)
        LORDATIX_Interface.CountryCode = Utility.GetCountryCodeByID(cboCountry.SelectedValue, False)
        LORDATIX_Interface.EMailAddress = txtEmail.Text
        LORDATIX_Interface.EMailOptIn = False
        LORDATIX_Interface.MailOptIn = False
        LORDATIX_Interface.BWPromotionCodeID = mstrLORDATIX_PromotionCodeID

        Dim sFranchiseMemberID As String = ""
        Try
            sFranchiseMemberID = Utility.OnlyNumeric(txtFranchiseMemberID.Text)
        Catch ex As Exception
        End Try
        ' A 16-digit member number passes the current guest history ID to the dialog; any other
        ' length, including an empty field, uses the parameterless dialog.
        If sFranchiseMemberID.Length = 16 Then
            frmLORDATIX = New frmLORDATIXLookup(gGuestHistoryID)
        Else
            frmLORDATIX = New frmLORDATIXLookup
        End If
        ' A Nothing sender comes only from code, which uses it to preselect enrollment.
        If sender Is Nothing Then
            frmLORDATIX.rbtEnroll.Checked = True
        Else
            ' Enrolling stays enabled only for a saved reservation row with a positive ResID and
            ' status 1, 3 or 4. The OrElse order matters: each test guards the next against a
            ' missing table, an empty table or a null ResID.
            If mdsFroRes.Tables("Reservation") Is Nothing OrElse mdsFroRes.Tables("Reservation").Rows.Count <= 0 OrElse IsDBNull(mdsFroRes.Tables("Reservation").Rows(0)("ResID")) OrElse CInt(mdsFroRes.Tables("Reservation").Rows(0)("ResID")) <= 0 OrElse (miResStatus <> 3 AndAlso miResStatus <> 4 AndAlso miResStatus <> 1) Then
                frmLORDATIX.rbtEnroll.Enabled = False
            End If
        End If
        If frmLORDATIX.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Select Case frmLORDATIX.LORDATIXMode
                Case frmLORDATIXLookup.enLORDATIXMode.LORDATIX_OK
                Case frmLORDATIXLookup.enLORDATIXMode.LORDATIX_Enroll
                    ' Enroll result: the enrolled profile overwrites the form unconditionally,
                    ' with each value cut to its field length (tier 20, names 30, address 40, zip
                    ' 10, email 80).
                    txtFranchiseMemberID.Text = LORDATIX_Interface.MemberNumber
                    mstrLORDATIXTier = LORDATIX_Interface.ClubTier
                    mstrLORDATIX_PromotionCodeID = LORDATIX_Interface.BWPromotionCodeID   '# H8033 2016.11.08
                    txtLORDATIXTier.Text = Microsoft.VisualBasic.Left(mstrLORDATIXTier, 20)

                    '# apply changes
                    txtFName.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.GivenName, 30)
                    txtLName.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.SurName, 30)

                    txtAddr1.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.AddressLine1, 40)
                    txtAddr2.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.AddressLine2, 40)
                    txtCity.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.City, 40)
                    txtState.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.StateCode, 40)
                    txtZip.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.PostalCode, 10)

                    If LORDATIX_Interface.PhoneNumber.Length > 10 Then
                        txtCountryCode.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.PhoneNumber, LORDATIX_Interface.PhoneNumber.Length - 10)
                        txtAreaCode.Text = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Right(LORDATIX_Interface.PhoneNumber, VM_App.iTelephonePart1 + VM_App.iTelephonePart2 + VM_App.iTelephonePart3), VM_App.iTelephonePart1)
                    ElseIf LORDATIX_Interface.PhoneNumber.Length > VM_App.iTelephonePart2 + VM_App.iTelephonePart3 Then
                        txtCountryCode.Text = ""
                        txtAreaCode.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.PhoneNumber, LORDATIX_Interface.PhoneNumber.Length - (VM_App.iTelephonePart2 + VM_App.iTelephonePart3))
                    Else
                        txtCountryCode.Text = ""
                        txtAreaCode.Text = ""
                    End If
                    txtTelephone.Text = Microsoft.VisualBasic.Right(LORDATIX_Interface.PhoneNumber, VM_App.iTelephonePart2 + VM_App.iTelephonePart3)

                    cboCountry.SelectedValue = Utility.GetCountryIDByCode(LORDATIX_Interface.CountryCode)

                    txtEmail.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.EMailAddress, 80)
                Case frmLORDATIXLookup.enLORDATIXMode.LORDATIX_Lookup
                    ' Lookup result. bEnroll starts True and is cleared only when the user refuses
                    ' a name change, so member data is still copied when only the address differs.
                    bEnroll = True
                    ' For a known guest, the name is checked first and the address only if the
                    ' name matches, so at most one question is asked. A new guest takes the whole
                    ' profile without prompting.
                    If gGuestHistoryID > 0 Then
                        ' Both sides are right-trimmed and lowercased, but only the profile value
                        ' is cut to 30 characters, matching what the name fields would hold after
                        ' applying it.
                        If Microsoft.VisualBasic.Left(Microsoft.VisualBasic.LCase(Microsoft.VisualBasic.RTrim(LORDATIX_Interface.GivenName)), 30) <> Microsoft.VisualBasic.LCase(Microsoft.VisualBasic.RTrim(txtFName.Text)) OrElse Microsoft.VisualBasic.Left(Microsoft.VisualBasic.LCase(Microsoft.VisualBasic.RTrim(LORDATIX_Interface.SurName)), 30) <> Microsoft.VisualBasic.LCase(Microsoft.VisualBasic.RTrim(txtLName.Text)) Then
                            bNameAddressChange = (MsgBox(m_sMsg_0x03da5b6e_This_LORDATIX_Profile_does_not_match & " " & vbNewLine & m_sMsg_0x3e382b10_Do_you_want_to_change_the_Guest, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, m_sMsg_0x745e306e_Name_Change) = MsgBoxResult.Yes)
                            If bNameAddressChange = False Then bEnroll = False
                        ElseIf Microsoft.VisualBasic.Left(Microsoft.VisualBasic.LCase(Microsoft.VisualBasic.RTrim(LORDATIX_Interface.AddressLine1)), 40) <> Microsoft.VisualBasic.LCase(Microsoft.VisualBasic.RTrim(txtAddr1.Text)) OrElse Microsoft.VisualBasic.Left(Microsoft.VisualBasic.LCase(Microsoft.VisualBasic.RTrim(LORDATIX_Interface.PostalCode)), 10) <> Microsoft.VisualBasic.LCase(Microsoft.VisualBasic.RTrim(txtZip.Text)) Then
                            bAddressNameChecks = (MsgBox(m_sMsg_0xe96b72c2_This_LORDATIX_Profile_does_not_match & " " & vbNewLine & m_sMsg_0xefb88cf4_Do_you_want_to_change_the_addre, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, m_sMsg_0x102c4c31_Address_Change) = MsgBoxResult.Yes)    '# H7026
                        Else
                            bAddressNameChecks = True  '# H7026
                        End If
                    Else
                        bNameAddressChange = True
                        bAddressNameChecks = True
                    End If
                    ' Member number, tier, promotion code and name are applied when the user
                    ' accepted a name change or did not refuse one.
                    If (bNameAddressChange OrElse bEnroll) Then
                        ' apply changes; start with member/enrollment info
                        txtFranchiseMemberID.Text = LORDATIX_Interface.MemberNumber

                        mstrLORDATIXTier = Microsoft.VisualBasic.Left(LORDATIX_Interface.ClubTier, 20)
                        mstrLORDATIX_PromotionCodeID = LORDATIX_Interface.BWPromotionCodeID   '# H8033 2016.11.08
                        txtLORDATIXTier.Text = mstrLORDATIXTier

                        '# apply changes
                        txtFName.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.GivenName, 30)
                        txtLName.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.SurName, 30)
                    End If

                    ' Address, phone, fax and email are applied when a name change was accepted,
                    ' the address change was accepted, or the address already matched.
                    If (bNameAddressChange OrElse bAddressNameChecks) Then
                        ' apply changes
                        txtAddr1.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.AddressLine1, 40)
                        txtAddr2.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.AddressLine2, 40)
                        txtCity.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.City, 40)
                        txtZip.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.PostalCode, 10)
                        txtState.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.StateCode, 40)
                        cboCountry.SelectedValue = Utility.GetCountryIDByCode(LORDATIX_Interface.CountryCode)

                        ' The phone is reduced to digits before splitting, and here the area code
                        ' is taken from the left. With parts 3, 3 and 4, "15551234567" gives
                        ' country "1", area "555" and number "1234567". "5551234567" gives area
                        ' "555" and number "1234567". Seven digits or fewer go entirely into the
                        ' number.
                        LORDATIX_Interface.PhoneNumber = Utility.OnlyNumeric(LORDATIX_Interface.PhoneNumber)
                        If Len(LORDATIX_Interface.PhoneNumber) > (VM_App.iTelephonePart1 + VM_App.iTelephonePart2 + VM_App.iTelephonePart3) Then
                            txtCountryCode.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.PhoneNumber, LORDATIX_Interface.PhoneNumber.Length - (VM_App.iTelephonePart1 + VM_App.iTelephonePart2 + VM_App.iTelephonePart3))
                            txtAreaCode.Text = Microsoft.VisualBasic.Mid(LORDATIX_Interface.PhoneNumber, LORDATIX_Interface.PhoneNumber.Length - (VM_App.iTelephonePart1 + VM_App.iTelephonePart2 + VM_App.iTelephonePart3) + 1, VM_App.iTelephonePart1)
                            txtTelephone.Text = Microsoft.VisualBasic.Mid(LORDATIX_Interface.PhoneNumber, LORDATIX_Interface.PhoneNumber.Length - (VM_App.iTelephonePart2 + VM_App.iTelephonePart3) + 1)
                        ElseIf Len(LORDATIX_Interface.PhoneNumber) > (VM_App.iTelephonePart2 + VM_App.iTelephonePart3) Then
                            txtCountryCode.Text = ""
                            txtAreaCode.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.PhoneNumber, VM_App.iTelephonePart1)
                            txtTelephone.Text = Microsoft.VisualBasic.Mid(LORDATIX_Interface.PhoneNumber, VM_App.iTelephonePart1 + 1)
                        Else
                            txtCountryCode.Text = ""
                            txtAreaCode.Text = ""
                            txtTelephone.Text = LORDATIX_Interface.PhoneNumber
                        End If
                        ' Fax uses the same three-way split as the phone, filling the fax country,
                        ' area and number fields.
                        LORDATIX_Interface.FaxNumber = Utility.OnlyNumeric(LORDATIX_Interface.FaxNumber)
                        If Len(LORDATIX_Interface.FaxNumber) > (VM_App.iTelephonePart1 + VM_App.iTelephonePart2 + VM_App.iTelephonePart3) Then
                            txtFaxCountry.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.FaxNumber, LORDATIX_Interface.FaxNumber.Length - (VM_App.iTelephonePart1 + VM_App.iTelephonePart2 + VM_App.iTelephonePart3))
                            txtFaxArea.Text = Microsoft.VisualBasic.Mid(LORDATIX_Interface.FaxNumber, LORDATIX_Interface.FaxNumber.Length - (VM_App.iTelephonePart1 + VM_App.iTelephonePart2 + VM_App.iTelephonePart3) + 1, VM_App.iTelephonePart1)
                            txtFax.Text = Microsoft.VisualBasic.Mid(LORDATIX_Interface.FaxNumber, LORDATIX_Interface.FaxNumber.Length - (VM_App.iTelephonePart2 + VM_App.iTelephonePart3) + 1)
                        ElseIf Len(LORDATIX_Interface.FaxNumber) > (VM_App.iTelephonePart2 + VM_App.iTelephonePart3) Then
                            txtFaxCountry.Text = ""
                            txtFaxArea.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.FaxNumber, VM_App.iTelephonePart1)
                            txtFax.Text = Microsoft.VisualBasic.Mid(LORDATIX_Interface.FaxNumber, VM_App.iTelephonePart1 + 1)
                        Else
                            txtFaxCountry.Text = ""
                            txtFaxArea.Text = ""
                            txtFax.Text = LORDATIX_Interface.FaxNumber
                        End If
                        txtEmail.Text = Microsoft.VisualBasic.Left(LORDATIX_Interface.EMailAddress, 80)
                    End If

                    ' An accepted name change detaches the form from the old guest history record
                    ' and flags the guest as new, so the changed name is not written onto the
                    ' previous guest.
                    If bNameAddressChange Then
                        gGuestHistoryID = 0
                        bNewGuest = True
                    End If
                ' The OK and Create results leave the form unchanged here.
                Case frmLORDATIXLookup.enLORDATIXMode.LORDATIX_Create  '# H7026
            End Select


        End If
        ' The dialog is disposed whatever it returned, after its results have been read.
        frmLORDATIX.Dispose()
    End Sub

#End Region

    ''' <summary>
    ''' Recomputes departure as arrival plus nights. It then refreshes the day-of-week display and
    ''' reruns departure validation with the same event args, so a cancel there also keeps focus in
    ''' nights.
    ''' </summary>
    Private Sub txtNights_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtNights.Validating
        ' Without an arrival date the user is told and sent to arrival, but the event is not
        ' cancelled.
        If txtArrival.Text = "" Then
            MsgBox(m_sMsg_Please_enter_Arrival_Date)
            txtArrival.Focus()
        Else
            Try
                ' CDate or CDbl failing on the typed text lands in the Catch below.
                txtDeparture.Text = DateAdd(DateInterval.Day, CDbl(txtNights.Text), CDate(txtArrival.Text)).ToShortDateString
                DisplayDOW()
                txtDeparture_Validating(sender, e)
            Catch eX As Exception
                ' Nights that do not convert keep focus here; a blank field may be left.
                e.Cancel = txtNights.Text <> ""
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Shows the reservation's group on the event calendar in read-only mode, using this stay's
    ''' arrival and departure.
    ''' </summary>
    Private Sub btnEventGroup_Click(sender As Object, e As EventArgs) Handles btnEventGroup.Click
        '# 20171030

        Try
            ' A group ID of 0 means the reservation has no group, so nothing is shown.
            If gResGroupID = 0 Then Exit Sub

            Dim teFroResGroup As frmEventCalendar
            teFroResGroup = New frmEventCalendar With {
                .ReadOnlyMode = True,   '# H7542 20150703
                .GroupID = gResGroupID,
                .Arrival = mdArrivalDate,
                .Departure = mdDepartureDate,
                .Arrival_Switch = True,
                .ArrivalDate_Switch = mdArrivalDate_Switch      '  C#3507 20130305
            }
            teFroResGroup.ShowDialog()
            teFroResGroup.Dispose()

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Opens the pending messages for this reservation, then recolours the messages icon from a
    ''' fresh query.
    ''' </summary>
    Private Sub pbMessages_Click(
            sender As Object,
            e As EventArgs
        ) Handles pbMessages.Click

        '# 20171031
        Dim sRoomNum As String = ""
        ' The room number comes from the checked-in room combo and is passed to the messages form
        ' alongside the reservation ID.
        sRoomNum = Reservation.GetRoomNumByRoomID(cboRoomCheckedIn.SelectedValue)

        Dim dt As DataTable

        ' Mode 5 with the PendingMessages table; an OK result hides the icon.
        If New frmFroResMulti(
                mdsFroRes.Tables("PendingMessages"),
                VM_EmpLogIn.EmployeeID,
                sRoomNum,
                gResID
            ) With {.Mode = 5}.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            pbMessages.Visible = False

        End If

        ' The icon image is reset whether or not the dialog returned OK: pink while any message
        ' rows remain, blue otherwise.
        dt = Reservation.GetCheckForMessages(gResID, 1)
        If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 Then
            pbMessages.Image = Globals.Translate.GetTranslatedImage("frmFroRes", "pbMessagesPink")
        Else
            pbMessages.Image = Globals.Translate.GetTranslatedImage("frmFroRes", "pbMessagesBlue")
        End If

    End Sub

    ''' <summary>
    ''' An empty email is accepted. An invalid one keeps focus in the field by cancelling the event.
    ''' </summary>
    Private Sub txtEmail_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEmail.Validating
        '# H7869 20151022 Start
        If Not txtEmail.Text = "" Then
            If Not Utility.IsValidEMail(txtEmail.Text) Then
                txtEmail.Focus()
                MsgBox(m_sMsg_Invalid_Email_Address, MsgBoxStyle.Information)
                e.Cancel = True
                Exit Sub
            Else
                ' A valid address sets the confirmation combo to value 2.
                cboConf.SelectedValue = 2
            End If
        End If
        '# H7869 20151022 End
    End Sub

    ''' <summary>
    ''' When the room count of a saved reservation changes, the room type selection logic is rerun.
    ''' </summary>
    Private Sub txtNoRoomResvd_Leave(
            ByVal sender As Object,
            ByVal e As System.EventArgs
        ) Handles txtNoRoomResvd.Leave

        Dim iNoRoomResvd As Integer
        ' Runs only if gResID is nonzero and the text parses as an integer. The count must also
        ' differ from NoRoomResvd in the first Reservation row; when that table has no rows, the
        ' Not(...) test is True and the handler runs.
        If gResID <> 0 AndAlso Integer.TryParse(txtNoRoomResvd.Text, iNoRoomResvd) AndAlso
            Not (mdsFroRes.Tables("Reservation").Rows.Count > 0 AndAlso
              mdsFroRes.Tables("Reservation").Rows(0)("NoRoomResvd") = iNoRoomResvd) Then
            ' Nothing is passed as the event args, so the called handler must not depend on them.
            cboRoomType_SelectionChangeCommitted(sender, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Returns whether one more room of the type can be booked for the group over the dates,
    ''' prompting for the override password when that room would overbook. An empty availability
    ''' result, a missing override password or a wrong entry returns False.
    ''' </summary>
    Private Function IsNewGroupRoomAvailable(
            ByVal intRoomTypeID As Integer,
            ByVal datStartDate As Date,
            ByVal datEndDate As Date
        ) As Boolean
        '#H4537 2012.03.01.
        'For D-Series / I-Series checks. Do not display any message. 
        'LVDB only checks for D-Series; If the room type is not available, then the Return value = False.

        Dim oPassword As String = ""
        ' setPassword starts empty, so whenever an override password exists the check below always
        ' prompts.
        Dim setPassword As String = ""
        Dim bPwdResult As Boolean = True

        'DataTable to store availability info
        Dim dtCheckAvailability As DataTable

        ' The end date is extended by one day before querying availability.
        dtCheckAvailability = Reservation.CheckAvailability(1, intRoomTypeID, datStartDate, datEndDate.AddDays(1))
        If Not dtCheckAvailability Is Nothing AndAlso dtCheckAvailability.Rows.Count > 0 Then

            oPassword = Reservation.OverridePassword()

            ' Adding one room is tested against both limits. With TotalRooms 10 and MaxCount 12:
            ' MaxSold 10 gives 11, which needs the password; MaxSold 12 gives 13, which is
            ' refused; MaxSold 5 gives 6, which is allowed without a prompt.
            If 1 + CInt(dtCheckAvailability.Rows(0)("MaxSold")) > CInt(dtCheckAvailability.Rows(0)("TotalRooms")) AndAlso
               1 + CInt(dtCheckAvailability.Rows(0)("MaxSold")) <= CInt(dtCheckAvailability.Rows(0)("MaxCount")) Then
                ' No override password configured means the overbooking cannot be authorised.
                If oPassword = "" Then
                    bPwdResult = False
                ElseIf setPassword <> oPassword Then
#Region "Enhanced password dialog"
                    '# Prompt for Password
                    '# OK password entered, group reservation can go through
                    '# 2013 10 14 Use frmMsgBox instead of frmInputBox
                    Dim frm As frmMsgBox
                    frm = New frmMsgBox
                    frm.Text = m_sMsg_Room_Type_OverBook
                    frm.lblFormCaption.Text = m_sMsg_Room_Type_has_been_Overbooked_at_least_one_night & " " & vbNewLine &
                                              m_sMsg_Please_enter_the_Password_to_override_the_requirement

                    frm.txtPassword.Focus()
                    frm.ShowDialog(Me)

                    ' The entered text is read before Dispose, because the dialog's controls are
                    ' released afterwards.
                    setPassword = frm.txtPassword.Text
                    frm.Dispose()
#End Region

                    ' Because of Option Compare Text, this comparison ignores letter case.
                    If setPassword <> oPassword Then bPwdResult = False

                End If

            ElseIf 1 + CInt(dtCheckAvailability.Rows(0)("MaxSold")) > CInt(dtCheckAvailability.Rows(0)("MaxCount")) Then
                bPwdResult = False
            End If
        Else
            bPwdResult = False
        End If

        Return bPwdResult

    End Function

End Class
