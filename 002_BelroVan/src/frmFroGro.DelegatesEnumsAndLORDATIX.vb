' Links the group planner to a loyalty membership profile, and declares delegates and enums that
' other parts of the form use. The lookup click handler fills the shared LORDATIX_Interface object
' from the planner's contact boxes and opens the lookup dialog. On OK, it copies the chosen
' profile back into the boxes and into mstrGroupPlannerLORDATIX, mstrLORDATIXTier and
' mstrLORDATIX_PromotionCodeID. The Validating handler keeps mstrGroupPlannerLORDATIX in step with
' the text box, and the KeyUp handler inserts dashes as digits are typed. Option Compare Text
' makes the = and <> string comparisons in this file ignore case.
Option Compare Text

#Region "Imports"

Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports BelroVan.Controls
Imports BelroVan.Business
Imports BelroVan.Shared.Services

Imports BelroVan.Business.Utility

#End Region 'Imports

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both mode-change delegates take ResModeEventArgs, so one handler method fits either
    ''' signature.
    ''' </summary>
    Public Delegate Sub ChangeGuaranteeModeEventHandler(ByVal sender As Object, ByVal e As ResModeEventArgs)
    Public Delegate Sub ChangeResModeEventHandler(ByVal sender As Object, ByVal e As ResModeEventArgs)
    Public Delegate Sub LoadMDIChildEventHandler(ByVal sender As Object, ByVal e As MDIChildEventArgs)
    Public Delegate Sub dgtSetGroupEditMode(ByVal sender As Object, ByVal e As System.EventArgs)

    Private Enum CalMode
        ArrivalDate
        DepartureDate
        DepositDueDate
        AllocationDropDate
    End Enum

#Region "Selection Routines"

    ''' <summary>
    ''' Members take the default values 0 to 3 in declared order, so reordering them changes any
    ''' integer that is stored or compared.
    ''' </summary>
    Public Enum eAllocDropCode
        DAYS_BEFORE_ARRIVAL
        ARRIVAL_DATE
        DEPARTURE_DATE
        DAYS_FROM_AUDIT_DATE
    End Enum

    ''' <summary>
    ''' STANDARD is 0 and ROLLING is 1 by declaration order.
    ''' </summary>
    Public Enum eAllocDropCodeBW
        STANDARD
        ROLLING
    End Enum

#Region "LORDATIX"



#End Region

#Region "LORDATIX Lookup"

    ''' <summary>
    ''' LORDATIX lookup click
    ''' </summary>
    Private Sub pbLORDATIXLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbLORDATIXLookup.Click
        ' Found_Name and Found_Address record whether the profile's name and address may overwrite
        ' the form, and b_LORDATIX_Do_update decides whether the member number and name are
        ' copied. Together they choose which copy blocks run after the dialog closes.
        Dim b_LORDATIX_Found_Name, b_LORDATIX_Found_Address As Boolean
        Dim ucLORDATIXLookup As frmLORDATIXLookup
        b_LORDATIX_Found_Name = False
        b_LORDATIX_Found_Address = False
        Dim b_Match, b_LORDATIX_Do_update As Boolean
        b_Match = False
        b_LORDATIX_Do_update = False

        'Set passed values
        LORDATIX_Interface.LORDATIX_Clear()
        ' Clearing first keeps values from an earlier lookup out of any field not set below. Only
        ' digits are passed, so dashes added by the KeyUp handler are stripped.
        LORDATIX_Interface.MemberNumber = OnlyNumeric(txtGroupPlannerLORDATIX.Text)

        'Current rate code LORDATIX
        LORDATIX_Interface.FrontDeskCode = ""
        'Current LORDATIX Tier
        LORDATIX_Interface.ClubTier = mstrLORDATIXTier
        'Group Planner Name and Address
        LORDATIX_Interface.GivenName = txtContactFName.Text
        LORDATIX_Interface.SurName = txtContactLName.Text
        LORDATIX_Interface.AddressLine1 = txtAdd1.Text
        LORDATIX_Interface.AddressLine2 = txtAdd2.Text
        LORDATIX_Interface.City = txtCity.Text
        LORDATIX_Interface.StateCode = txtState.Text
        LORDATIX_Interface.PostalCode = txtZip.Text
        ' The country code box is left out, and the area code and telephone are joined without
        ' separators, e.g. "555 " and "123-4567" become "5551234567".
        LORDATIX_Interface.PhoneNumber = RTrim(txtAreaCode.Text) & OnlyNumeric(txtTelephone.Text)
        LORDATIX_Interface.CountryCode = GetCountryCodeByID(CInt(cboCountry.SelectedValue), False)
        LORDATIX_Interface.EMailAddress = txtEmail.Text
        ' Both opt-ins are always sent as True, whatever the form shows.
        LORDATIX_Interface.EMailOptIn = True
        LORDATIX_Interface.MailOptIn = True
        'LORDATIX promotion code
        LORDATIX_Interface.BWPromotionCodeID = mstrLORDATIX_PromotionCodeID

        Dim sLORDATIX As String = ""
        ' If digit extraction throws, sLORDATIX stays empty and the lookup opens without the group
        ' history ID.
        Try
            sLORDATIX = OnlyNumeric(txtGroupPlannerLORDATIX.Text)
        Catch ex As Exception
        End Try

        ' A full 16-digit number, such as "1234-5678-9012-3456" reduced to digits, opens the
        ' dialog with the group history ID. Any other length uses the parameterless constructor.
        If sLORDATIX.Length = 16 Then
            ucLORDATIXLookup = New frmLORDATIXLookup(miGroupHistoryID)
        Else
            ucLORDATIXLookup = New frmLORDATIXLookup
        End If

        ' A Nothing sender means the handler was called from code rather than by a click. The
        ' dialog then opens with Enroll preselected, and the active-reservation check is skipped.
        If VB.IsNothing(sender) Then
            ucLORDATIXLookup.rbtEnroll.Checked = True
        Else
            'Make enroll option not available if this reservation is not active.
            If mdsFroGro.Tables("GroupAllocation") Is Nothing OrElse mdsFroGro.Tables("GroupAllocation").Rows.Count <= 0 OrElse _
                    IsDBNull(mdsFroGro.Tables("GroupAllocation").Rows(0).Item("GroupID")) OrElse _
                    CInt(mdsFroGro.Tables("GroupAllocation").Rows(0).Item("GroupID")) <= 0 OrElse _
                    (miResStatus <> modMain.ReservationStatus.Guaranteed AndAlso _
                     miResStatus <> modMain.ReservationStatus.Hold AndAlso _
                     miResStatus <> modMain.ReservationStatus.CheckedIn) Then

                ' OrElse short-circuits, so the DBNull test runs before CInt ever converts
                ' GroupID. Enroll is disabled when there is no saved group ID or the status is
                ' anything other than Guaranteed, Hold or CheckedIn.
                ucLORDATIXLookup.rbtEnroll.Enabled = False
            End If
        End If

        ' Any result other than OK leaves the form unchanged, although LORDATIX_Interface still
        ' holds the values loaded above.
        If ucLORDATIXLookup.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Select Case ucLORDATIXLookup.LORDATIXMode
                Case frmLORDATIXLookup.enLORDATIXMode.LORDATIX_Lookup
                    ' This flag only becomes False again when the user declines the name change.
                    b_LORDATIX_Do_update = True
                    ' With a saved history, the name is compared first, and the address is
                    ' compared only when the name matches. Comparisons trim trailing spaces and
                    ' ignore case, so "Smith " equals "SMITH".
                    If miGroupHistoryID > 0 Then
                        'Check name match
                        If LCase(RTrim(LORDATIX_Interface.GivenName)) <> RTrim(txtContactFName.Text) OrElse _
                                LCase(RTrim(LORDATIX_Interface.SurName)) <> RTrim(txtContactLName.Text) Then
                            'Ask to replace
                            b_LORDATIX_Found_Name = (MsgBox(m_sMsg_This_LORDATIX_Profile_does_not_match_Name & " " & vbNewLine & m_sMsg_Do_you_want_to_change_the_Name, _
                                       MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, m_sMsg_Name_Change) = MsgBoxResult.Yes)
                            ' A declined name change leaves every flag False, so nothing is copied
                            ' and miGroupHistoryID is kept.
                            If b_LORDATIX_Found_Name = False Then
                                b_LORDATIX_Do_update = False
                            End If
                        Else
                            ' If the name matches but the address differs and the user answers No,
                            ' only the member number, tier, promotion code and name are copied
                            ' below.
                            If LCase(RTrim(LORDATIX_Interface.AddressLine1)) <> RTrim(txtAdd1.Text) OrElse _
                                LCase(RTrim(LORDATIX_Interface.PostalCode)) <> RTrim(txtZip.Text) Then
                                'Ask to replace
                                b_LORDATIX_Found_Address = (MsgBox(m_sMsg_This_LORDATIX_Profile_does_not_match_address & " " & vbNewLine & m_sMsg_Do_you_want_to_change_the_address, _
                                           MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, m_sMsg_Address_Change) = MsgBoxResult.Yes)
                            Else
                                ' A matching address still sets the flag, so the address block
                                ' rewrites the same address and refreshes phone, fax and email.
                                b_LORDATIX_Found_Address = True
                            End If

                        End If
                    Else
                        'If no group history yet, then replace both
                        b_LORDATIX_Found_Name = True
                        ' With no history ID (0 or less), no prompts are shown and the whole
                        ' profile replaces the form.
                        b_LORDATIX_Found_Address = True
                    End If

                    ' Do_update is True on every path except a declined name change, so this block
                    ' runs unless the user said No to the name prompt.
                    If b_LORDATIX_Found_Name = True OrElse b_LORDATIX_Do_update = True Then
                        txtGroupPlannerLORDATIX.Text = LORDATIX_Interface.MemberNumber
                        mstrGroupPlannerLORDATIX = txtGroupPlannerLORDATIX.Text
                        mstrLORDATIXTier = LORDATIX_Interface.ClubTier
                        mstrLORDATIX_PromotionCodeID = LORDATIX_Interface.BWPromotionCodeID
                        txtContactFName.Text = LORDATIX_Interface.GivenName
                        txtContactLName.Text = LORDATIX_Interface.SurName
                    End If

                    ' The address block also rewrites phone, fax and email, so those change only
                    ' together with the address.
                    If b_LORDATIX_Found_Name = True OrElse b_LORDATIX_Found_Address = True Then
                        'Replace name and address but keep contact type, email ID and expiration date
                        txtAdd1.Text = LORDATIX_Interface.AddressLine1
                        txtAdd2.Text = LORDATIX_Interface.AddressLine2
                        txtCity.Text = LORDATIX_Interface.City
                        txtZip.Text = LORDATIX_Interface.PostalCode
                        txtState.Text = LORDATIX_Interface.StateCode
                        cboCountry.SelectedValue = GetCountryIDByCode(LORDATIX_Interface.CountryCode)

                        ' telephone and fax
                        LORDATIX_Interface.PhoneNumber = OnlyNumeric(LORDATIX_Interface.PhoneNumber)
                        ' With part lengths 3, 3 and 4, "15551234567" (11 digits) gives country
                        ' "1", area "555" and telephone "1234567". The last two parts stay
                        ' together in one box.
                        If Len(LORDATIX_Interface.PhoneNumber) > VM_App.iTelephonePart1 + VM_App.iTelephonePart2 + VM_App.iTelephonePart3 Then
                            txtCountryCode.Text = VB.Left(LORDATIX_Interface.PhoneNumber, LORDATIX_Interface.PhoneNumber.Length _
                                                       - (VM_App.iTelephonePart1 + VM_App.iTelephonePart2 + VM_App.iTelephonePart3))
                            txtAreaCode.Text = Mid(LORDATIX_Interface.PhoneNumber, LORDATIX_Interface.PhoneNumber.Length _
                                                       - (VM_App.iTelephonePart1 + VM_App.iTelephonePart2 + VM_App.iTelephonePart3) + 1, VM_App.iTelephonePart1)
                            txtTelephone.Text = Mid(LORDATIX_Interface.PhoneNumber, LORDATIX_Interface.PhoneNumber.Length _
                                                       - (VM_App.iTelephonePart2 + VM_App.iTelephonePart3) + 1)
                        ElseIf Len(LORDATIX_Interface.PhoneNumber) > VM_App.iTelephonePart2 + VM_App.iTelephonePart3 Then
                            ' Without a country code, the same part lengths split "5551234567"
                            ' into area "555" and telephone "1234567".
                            txtCountryCode.Text = ""
                            txtAreaCode.Text = VB.Left(LORDATIX_Interface.PhoneNumber, VM_App.iTelephonePart1)
                            txtTelephone.Text = Mid(LORDATIX_Interface.PhoneNumber, VM_App.iTelephonePart1 + 1)
                        Else
                            ' A number no longer than the last two parts goes whole into the
                            ' telephone box, including an empty string.
                            txtCountryCode.Text = ""
                            txtAreaCode.Text = ""
                            txtTelephone.Text = LORDATIX_Interface.PhoneNumber
                        End If

                        ' Fax digits are split into the fax boxes with the same three-way rule as
                        ' the phone.
                        LORDATIX_Interface.FaxNumber = OnlyNumeric(LORDATIX_Interface.FaxNumber)
                        If Len(LORDATIX_Interface.FaxNumber) > VM_App.iTelephonePart1 + VM_App.iTelephonePart2 + VM_App.iTelephonePart3 Then
                            txtFaxCountry.Text = VB.Left(LORDATIX_Interface.FaxNumber, LORDATIX_Interface.FaxNumber.Length _
                                                       - (VM_App.iTelephonePart1 + VM_App.iTelephonePart2 + VM_App.iTelephonePart3))
                            txtFaxArea.Text = Mid(LORDATIX_Interface.FaxNumber, LORDATIX_Interface.FaxNumber.Length _
                                                       - (VM_App.iTelephonePart1 + VM_App.iTelephonePart2 + VM_App.iTelephonePart3) + 1, VM_App.iTelephonePart1)
                            txtFax.Text = Mid(LORDATIX_Interface.FaxNumber, LORDATIX_Interface.FaxNumber.Length _
                                                       - (VM_App.iTelephonePart2 + VM_App.iTelephonePart3) + 1)
                        ElseIf Len(LORDATIX_Interface.FaxNumber) > VM_App.iTelephonePart2 + VM_App.iTelephonePart3 Then
                            txtFaxCountry.Text = ""
                            txtFaxArea.Text = VB.Left(LORDATIX_Interface.FaxNumber, VM_App.iTelephonePart1)
                            txtFax.Text = Mid(LORDATIX_Interface.FaxNumber, VM_App.iTelephonePart1 + 1)
                        Else
                            txtFaxCountry.Text = ""
                            txtFaxArea.Text = ""
                            txtFax.Text = LORDATIX_Interface.FaxNumber
                        End If

                        txtEmail.Text = LORDATIX_Interface.EMailAddress


                    End If
                    ' Only an accepted name change alters the ID here, because the no-history path
                    ' already has it at 0 or less.
                    If b_LORDATIX_Found_Name = True Then
                        'In this case we need to null gGroupHistoryID so as to avoid previoulsy created group history
                        miGroupHistoryID = 0
                    End If

                ' Enrolment copies every field without prompts and leaves miGroupHistoryID as it
                ' is. Fax boxes are not touched.
                Case frmLORDATIXLookup.enLORDATIXMode.LORDATIX_Enroll

                    txtGroupPlannerLORDATIX.Text = LORDATIX_Interface.MemberNumber
                    mstrGroupPlannerLORDATIX = txtGroupPlannerLORDATIX.Text
                    mstrLORDATIXTier = LORDATIX_Interface.ClubTier
                    mstrLORDATIX_PromotionCodeID = LORDATIX_Interface.BWPromotionCodeID
                    txtContactFName.Text = LORDATIX_Interface.GivenName
                    txtContactLName.Text = LORDATIX_Interface.SurName
                    txtAdd1.Text = LORDATIX_Interface.AddressLine1
                    txtAdd2.Text = LORDATIX_Interface.AddressLine2
                    txtCity.Text = LORDATIX_Interface.City
                    txtState.Text = LORDATIX_Interface.StateCode
                    txtZip.Text = LORDATIX_Interface.PostalCode

                    ' telephone
                    If LORDATIX_Interface.PhoneNumber.Length > 10 Then
                        ' Here the split point is a fixed 10 digits, and PhoneNumber is used as
                        ' returned, without OnlyNumeric. With part lengths 3, 3 and 4,
                        ' "15551234567" gives country "1" and area "555".
                        txtCountryCode.Text = VB.Left(LORDATIX_Interface.PhoneNumber, LORDATIX_Interface.PhoneNumber.Length - 10)
                        txtAreaCode.Text = VB.Left(VB.Right(LORDATIX_Interface.PhoneNumber, VM_App.iTelephonePart1 + VM_App.iTelephonePart2 + VM_App.iTelephonePart3), _
                                                   VM_App.iTelephonePart1)
                    ElseIf LORDATIX_Interface.PhoneNumber.Length > VM_App.iTelephonePart2 + VM_App.iTelephonePart3 Then
                        txtCountryCode.Text = ""
                        ' The area code is whatever comes before the last two parts, e.g. "555"
                        ' from "5551234567" or "55" from "551234567".
                        txtAreaCode.Text = VB.Left(LORDATIX_Interface.PhoneNumber, LORDATIX_Interface.PhoneNumber.Length _
                                                   - (VM_App.iTelephonePart2 + VM_App.iTelephonePart3))
                    Else
                        txtCountryCode.Text = ""
                        txtAreaCode.Text = ""
                    End If

                    ' The telephone box always gets the last two parts, e.g. "1234567", or the
                    ' whole number when it is shorter.
                    txtTelephone.Text = VB.Right(LORDATIX_Interface.PhoneNumber, VM_App.iTelephonePart2 + VM_App.iTelephonePart3)
                    cboCountry.SelectedValue = GetCountryIDByCode(LORDATIX_Interface.CountryCode)
                    txtEmail.Text = LORDATIX_Interface.EMailAddress
            End Select
        End If

    End Sub

#End Region

#Region "LORDATIX Validation"

    ''' <summary>
    ''' LORDATIX resevation validating
    ''' </summary>
    Private Sub txtGroupPlannerLORDATIX_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtGroupPlannerLORDATIX.Validating

        'Compare what we had with what we have
        If txtGroupPlannerLORDATIX.Text = "" AndAlso mstrGroupPlannerLORDATIX <> "" Then
            'they had a LORDATIX and now they don't - clear everything
            MsgBox(m_sMsg_Group_Planner_not_awarded)
            ' Validation is not cancelled and mstrGroupPlannerLORDATIX keeps the old number, so this
            ' message appears again each time the empty box loses focus.
            Exit Sub
        Else
            ' Any non-empty entry replaces the stored number, whatever its length. An empty box
            ' with nothing stored does nothing.
            If txtGroupPlannerLORDATIX.Text <> "" Then mstrGroupPlannerLORDATIX = txtGroupPlannerLORDATIX.Text
        End If
    End Sub

    ''' <summary>
    ''' LORDATIX reservation key up
    ''' </summary>
    Private Sub txtGroupPlannerLORDATIX_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtGroupPlannerLORDATIX.KeyUp

        Dim iLen As Integer

        ' Only digits are counted, so dashes already in the box do not affect the grouping.
        iLen = Len(OnlyNumeric(txtGroupPlannerLORDATIX.Text))

        ' Skipping Backspace keeps a deleted dash from being typed straight back.
        If e.KeyCode = Keys.Back Then Exit Sub
        If iLen = 0 Then Exit Sub
        ' Sixteen digits is a complete number, so no dash follows the last group.
        If iLen >= 16 Then Exit Sub
        ' After each 4th, 8th or 12th digit, a dash is sent as a keystroke to the focused box,
        ' e.g. "12345678" becomes "12345678-". The trailing-dash check stops a second dash when
        ' KeyUp fires again at the same digit count, such as for the sent dash itself.
        If iLen Mod 4 = 0 Then
            If VB.Right(txtGroupPlannerLORDATIX.Text, 1) <> "-" Then
                SendKeys.Send("-")
            End If
        End If

    End Sub

#End Region

#End Region

End Class
