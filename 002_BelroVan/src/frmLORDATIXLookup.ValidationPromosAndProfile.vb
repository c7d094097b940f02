' Checks a partner account number against rules picked by the partner's code, toggles and fills
' controls on the lookup form, opens the promotions grid and prints a member's details, and shows
' a member's profile from either the live LORDATIX interface or saved guest data.
' ValidatePartnerAccNum reads the partner row for the selected partner and applies that partner's
' format rule. populateLordatixProfileDetails falls back to getLordatixProfileDetails_Database
' when no live lookup succeeded. immediateLordatixLookup_entry queues a radio click, a lookup and
' a guest update onto the UI thread. Option Compare Text makes every string comparison here
' case-insensitive, including the Select Case partner codes and checks such as the "00" and "620"
' prefix tests.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Data
Imports System.Web
Imports System.Threading

Partial Public Class frmLORDATIXLookup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the typed account number fits the rule for the selected partner's
    ''' Code. Each failed rule throws an exception carrying its message, and any other exception
    ''' also lands in the same Catch, for example a missing partner row when Rows(0) is read or a
    ''' CInt conversion error. The Catch moves focus back to the number box and shows the message.
    ''' The result stays False because it is set before anything can throw.
    ''' </summary>
    Private Function ValidatePartnerAccNum() As Boolean
        Try
            ValidatePartnerAccNum = False
            ' Check if the partner has its own specific validation
            Dim qs As System.Data.DataTable
            Dim sCode As String

            ' Loads the row for the partner chosen in the combo box. Its Code selects the rule
            ' below, and its MinValue and MaxValue are read only by Case Else.
            qs = Globals.SQLServer.ExecSQLReturnDT("Select * From LORDATIX_Partners Where ID = " &
                    CInt(cboPartners.SelectedValue), "NewTable")

            ' Trim removes padding around the stored code so that it can match the Case labels
            ' exactly.
            sCode = Trim(qs.Rows(0).Item("Code"))
            Select Case sCode
                Case "AA"
                    ' "AA" needs exactly 7 characters with none of I, O, Q or Z, in either case.
                    ' The ElseIf then needs the 7th character to be an even digit. For example,
                    ' "ABC1234" passes because 4 Mod 2 = 0, while "ABC1235" fails. Both failures
                    ' show the same three-line message.
                    If (Len(CStr(txtPartnerAccNum.Text)) <> 7) _
                            OrElse (InStr(CStr(txtPartnerAccNum.Text), "I", CompareMethod.Text) > 0) _
                            OrElse (InStr(CStr(txtPartnerAccNum.Text), "O", CompareMethod.Text) > 0) _
                            OrElse (InStr(CStr(txtPartnerAccNum.Text), "Q", CompareMethod.Text) > 0) _
                            OrElse (InStr(CStr(txtPartnerAccNum.Text), "Z", CompareMethod.Text) > 0) Then
                        ' Space(11) indents the second and third message lines under the first in
                        ' the message box.
                        Throw New System.Exception(m_sMsg_0xf2a008ed_AA_Acct_Length_must_be_7 & vbNewLine & Space(11) &
                                                   m_sMsg_0x7e2dc7f6_Letters_I_O_Q_Z_are_not_allo & vbNewLine & Space(11) &
                                                   m_sMsg_0x2240ee0f_7th_character_must_be_numeric_a)
                    ElseIf (Not IsNumeric(Mid(CStr(txtPartnerAccNum.Text), 7, 1))) _
                            OrElse CInt(Mid(CStr(txtPartnerAccNum.Text), 7, 1)) Mod 2 <> 0 Then
                        Throw New System.Exception(m_sMsg_0xf2a008ed_AA_Acct_Length_must_be_7 & vbNewLine & Space(11) &
                                                   m_sMsg_0x7e2dc7f6_Letters_I_O_Q_Z_are_not_allo & vbNewLine & Space(11) &
                                                   m_sMsg_0x2240ee0f_7th_character_must_be_numeric_a)
                    End If
                Case "AB"
                    ' Must be numeric and length 9
                    If (Not IsNumeric(CStr(txtPartnerAccNum.Text))) OrElse (Len(CStr(txtPartnerAccNum.Text))) <> 9 Then
                        Throw New System.Exception(m_sMsg_0xe8a4c4bb_AB_Acct_Must_be_numeric_len)
                    End If
                ' "AC" adds a first-digit test to the 9-digit numeric rule. A leading even digit
                ' fails, so "123456789" passes and "223456789" is rejected. OrElse only reaches
                ' the CInt once the text is known to be numeric and 9 long.
                Case "AC"
                    ' Must be numeric and length 9
                    If (Not IsNumeric(CStr(txtPartnerAccNum.Text))) _
                            OrElse (Len(CStr(txtPartnerAccNum.Text)) <> 9) _
                            OrElse (CInt(Mid(CStr(txtPartnerAccNum.Text), 1, 1)) Mod 2 = 0) Then
                        Throw New System.Exception(m_sMsg_0xe8a4c5b9_AC_Acct_Must_be_Numeric_Len & vbNewLine & Space(11) &
                                                   m_sMsg_0x22d83467_First_digit_must_be_an_odd_numb)
                    End If
                Case "AK"
                    ' Must be numeric, min length of 2, max length of 12
                    If (Not IsNumeric(CStr(txtPartnerAccNum.Text))) _
                            OrElse (txtPartnerAccNum.TextLength < 2) _
                            OrElse (txtPartnerAccNum.TextLength > 12) Then
                        Throw New System.Exception(m_sMsg_0x444b24e5_AK_Acct_Must_be_Numeric & vbNewLine & Space(11) &
                                                   m_sMsg_0x5c718017_Min_length_2_Max_length_12)
                    End If

                Case "AM"
                    ' Must be numeric and length 11
                    If (Not IsNumeric(CStr(txtPartnerAccNum.Text))) _
                            OrElse (txtPartnerAccNum.TextLength <> 11) Then
                        Throw New System.Exception(m_sMsg_0x2a00828e_AM_Acct_Length_must_be_11)
                    End If
                Case "AS"
                    ' Must be length 9
                    If (txtPartnerAccNum.TextLength <> 9) Then
                        Throw New System.Exception(m_sMsg_0xf2a009c3_AS_Acct_Length_must_be_9)
                    End If
                Case "AW"
                    ' Min length of 2, max length of 11
                    If (txtPartnerAccNum.TextLength < 2) _
                            OrElse (txtPartnerAccNum.TextLength > 11) Then
                        Throw New System.Exception(m_sMsg_0x3a3cc740_AW_Acct_Min_length_2_Max_le)
                    End If
                Case "AZ"
                    ' Must be length 10
                    If (txtPartnerAccNum.TextLength <> 10) Then
                        Throw New System.Exception(m_sMsg_0x2a00958f_AZ_Acct_Length_must_be_10)
                    End If
                ' Mid with no length returns everything from position 3 onward. With the length
                ' fixed at 8, that covers positions 3 to 8, so "AB123456" passes. Positions 1 and
                ' 2 can be anything.
                Case "CO"
                    ' Must be length 8, positions 3 - 8 must be numeric
                    If (txtPartnerAccNum.TextLength <> 8) _
                            OrElse (Not IsNumeric(Mid(CStr(txtPartnerAccNum.Text), 3))) Then
                        Throw New System.Exception(m_sMsg_0xf2a00a02_CO_Acct_Length_must_be_8 & vbNewLine & Space(11) &
                                                   m_sMsg_0x0e5bec1e_Positions_3_through_8_must_be_n)
                    End If
                Case "CZ"
                    ' Must be numeric, min length of 12, max length of 16
                    If (Not IsNumeric(CStr(txtPartnerAccNum.Text))) _
                            OrElse (txtPartnerAccNum.TextLength < 12) _
                            OrElse (txtPartnerAccNum.TextLength > 16) Then
                        Throw New System.Exception(m_sMsg_0x644b24d4_CZ_Acct_Must_be_numeric & vbNewLine & Space(11) &
                                                   m_sMsg_0x95cd5cb8_Min_length_12_Max_length_16)
                    End If
                ' "DE" accepts 9, 10 or 12 digits. An 11-digit number is rejected even though it
                ' falls inside that span.
                Case "DE"
                    ' Must be numeric, length must be 9, 10 or 12
                    If (Not IsNumeric(CStr(txtPartnerAccNum.Text))) _
                            OrElse Not ((txtPartnerAccNum.TextLength = 9) OrElse (txtPartnerAccNum.TextLength = 10) OrElse (txtPartnerAccNum.TextLength = 12)) Then
                        Throw New System.Exception(m_sMsg_0x644b24bb_DE_Acct_Must_be_numeric & vbNewLine & Space(11) &
                                                   m_sMsg_0xc4055646_Length_must_be_9_10_or_12)
                    End If
                Case "FB"
                    ' Must be numeric and length 12
                    If (Not IsNumeric(CStr(txtPartnerAccNum.Text))) _
                            OrElse (txtPartnerAccNum.TextLength <> 12) Then
                        Throw New System.Exception(m_sMsg_0x644b249c_FB_Acct_Must_be_numeric & vbNewLine & Space(11) &
                                                   m_sMsg_0x7e66d5ca_Length_must_be_12)
                    End If
                Case "HA"
                    ' Must be numeric and length 10
                    If (Not IsNumeric(CStr(txtPartnerAccNum.Text))) _
                            OrElse (txtPartnerAccNum.TextLength <> 10) Then
                        Throw New System.Exception(m_sMsg_0x644b247f_HA_Acct_Must_be_numeric & vbNewLine & Space(11) &
                                                   m_sMsg_0x7e66d5c8_Length_must_be_10)
                    End If
                ' Mid(text, 1, Len - 1) drops only the last character, so the final position may
                ' be a letter. For example, "1234567X" (length 8) passes because "1234567" is
                ' numeric. The length tests come first, so the Mid always sees at least 8
                ' characters.
                Case "LA"
                    ' Min length of 8, max length of 12, all characters except last must be numeric
                    If (txtPartnerAccNum.TextLength < 8) _
                            OrElse (txtPartnerAccNum.TextLength > 12) _
                            OrElse (Not IsNumeric(Mid(CStr(txtPartnerAccNum.Text), 1, Len(CStr(txtPartnerAccNum.Text)) - 1))) Then
                        Throw New System.Exception(m_sMsg_0x9afac743_LA_Acct_Min_length_8_Max_le & vbNewLine & Space(11) &
                                                   m_sMsg_0xe076e619_All_characters_except_last_must)
                    End If
                Case "LH"
                    ' Must be numeric, length must be 9 or 15
                    If (Not IsNumeric(CStr(txtPartnerAccNum.Text))) _
                            OrElse Not ((txtPartnerAccNum.TextLength = 9) OrElse (txtPartnerAccNum.TextLength = 15)) Then
                        Throw New System.Exception(m_sMsg_0x644b2436_LH_Acct_Must_be_numeric & vbNewLine & Space(11) &
                                                   m_sMsg_0x55efe548_Length_must_be_9_or_15)
                    End If
                ' "OK" must be 8 digits with a value of at least 10000014. For example, 10000013
                ' fails and 10000014 passes. The CInt runs only after the numeric and length tests
                ' have passed.
                Case "OK"
                    ' Must be numeric and length 8, value > 10000013
                    If (Not IsNumeric(CStr(txtPartnerAccNum.Text))) _
                            OrElse (txtPartnerAccNum.TextLength <> 8) _
                            OrElse (CInt(txtPartnerAccNum.Text) < 10000014) Then
                        Throw New System.Exception(m_sMsg_0x644b2405_OK_Acct_Must_be_numeric & vbNewLine & Space(11) &
                                                   m_sMsg_0x8960c30e_Length_must_be_8_Min_value_100)
                    End If
                ' "PB" accepts any 10-digit number. A 16-digit number must also start with 308342,
                ' and the CInt covers only the first 6 digits, so the full 16 digits are never
                ' converted to an Integer.
                Case "PB"
                    ' Must be numeric, length must be 10 or 16
                    If (Not IsNumeric(CStr(txtPartnerAccNum.Text))) _
                            OrElse Not ((txtPartnerAccNum.TextLength = 10) OrElse ((txtPartnerAccNum.TextLength = 16) AndAlso (CInt(Mid(CStr(txtPartnerAccNum.Text), 1, 6)) = 308342))) Then
                        Throw New System.Exception(m_sMsg_0x644b25fc_PB_Acct_Must_be_numeric & vbNewLine & Space(11) &
                                                   m_sMsg_0xca1665f3_Length_must_be_10_or_16 & vbNewLine & Space(11) &
                                                   m_sMsg_0x1fa71681_If_16_first_6_digits_must_be_3)
                    End If
                Case "SK"
                    ' Must be numeric, length must be 9
                    If (Not IsNumeric(CStr(txtPartnerAccNum.Text))) _
                            OrElse (txtPartnerAccNum.TextLength <> 9) Then
                        Throw New System.Exception(m_sMsg_0x644b25c5_SK_Acct_Must_be_numeric & vbNewLine & Space(11) &
                                                   m_sMsg_0x87e66d57_Length_must_be_9)
                    End If
                Case "SW"
                    ' Must be numeric, min length of 10, max length of 14
                    If (Not IsNumeric(CStr(txtPartnerAccNum.Text))) _
                            OrElse (txtPartnerAccNum.TextLength < 10) _
                            OrElse (txtPartnerAccNum.TextLength > 14) Then
                        Throw New System.Exception(m_sMsg_0x644b25d9_SW_Acct_Must_be_numeric & vbNewLine & Space(11) &
                                                   m_sMsg_0xb5cd5cba_Min_length_10_Max_length_14)
                    End If
                ' "TC" allows only letters and digits. The text passes when stripping it with
                ' Utility.OnlyAlphaNumeric leaves it unchanged, so any other character makes the
                ' two strings differ.
                Case "TC"
                    ' Min length of 3, max length of 25, only characters A-Z, a-z, 0-9
                    If (txtPartnerAccNum.TextLength < 3) _
                            OrElse (txtPartnerAccNum.TextLength > 25) _
                            OrElse (txtPartnerAccNum.Text <> Utility.OnlyAlphaNumeric(txtPartnerAccNum.Text, False, False)) Then
                        Throw New System.Exception(m_sMsg_0x2b78c774_TC_Acct_Min_length_3_Max_le & vbNewLine & Space(11) &
                                                   m_sMsg_0xf376dfed_Only_chars_AZ_az_09)
                    End If
                ' "VA" must be 11 numeric characters starting with "00". For example,
                ' "00123456789" passes and "01123456789" fails.
                Case "VA"
                    ' Must be numeric, 11 in length, start with 00
                    If (Not IsNumeric(CStr(txtPartnerAccNum.Text))) _
                            OrElse (txtPartnerAccNum.TextLength <> 11) _
                            OrElse (Mid(txtPartnerAccNum.Text, 1, 2) <> "00") Then
                        Throw New System.Exception(m_sMsg_0x644b259f_VA_Acct_Must_be_numeric & vbNewLine & Space(11) &
                                                   m_sMsg_0x38495f4b_Min_length_11 & vbNewLine & Space(11) &
                                                   m_sMsg_0x2458d87b_First_two_positions_must_be_00)
                    End If
                ' Because the code contains a slash, this Case matches only a stored code of
                ' exactly "AAA/CAA", ignoring case. Its message uses Space(16) so the follow-up
                ' lines line up under a longer first line.
                Case "AAA/CAA"
                    ' Must be numeric, 16 in length, start with 620
                    If (Not IsNumeric(CStr(txtPartnerAccNum.Text))) _
                            OrElse (txtPartnerAccNum.TextLength <> 16) _
                            OrElse (Mid(CStr(txtPartnerAccNum.Text), 1, 3) <> "620") Then
                        Throw New System.Exception(m_sMsg_0x211897ef_AAACAA_Acct_Must_be_numeric & vbNewLine & Space(16) &
                                                   m_sMsg_0x7e66d5ce_Length_must_be_16 & vbNewLine & Space(16) &
                                                   m_sMsg_0xe6b9236a_First_three_positions_must_be_)
                    End If
                ' A partner code with no rule of its own is checked only against the row's
                ' MinValue and MaxValue as length bounds, both ends inclusive. For example, with 5
                ' and 10 a 4-character number fails and 5 to 10 characters pass.
                Case Else
                    ' Just check generic min-max
                    If (txtPartnerAccNum.TextLength < CInt(qs.Rows(0).Item("MinValue"))) OrElse
                            (txtPartnerAccNum.TextLength > CInt(qs.Rows(0).Item("MaxValue"))) Then
                        Throw New System.Exception(m_sMsg_Min_length & " " & CInt(qs.Rows(0).Item("MinValue")).ToString() & vbNewLine & m_sMsg_Max_length & " " & CInt(qs.Rows(0).Item("MaxValue")).ToString)
                    End If
            End Select
            ValidatePartnerAccNum = True
        Catch ex As System.Exception
            txtPartnerAccNum.Focus()
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' The number box is shown only when the chosen partner's value is above 0. It is cleared on
    ''' every committed change, so text typed for one partner is never checked against another
    ''' partner's rule.
    ''' </summary>
    Private Sub cboPartners_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPartners.SelectionChangeCommitted
        If (cboPartners.SelectedValue > 0) Then
            txtPartnerAccNum.Visible = True
        Else
            txtPartnerAccNum.Visible = False
        End If
        txtPartnerAccNum.Text = ""
    End Sub
    Private Sub pbPromos_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPromos.MouseEnter
        ' Swaps in the image with the _C key while the pointer is over the promotions picture.
        ' MouseLeave puts back the _G image.
        pbPromos.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLORDATIX_PM_C")
    End Sub

    Private Sub pbPromos_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPromos.MouseLeave
        pbPromos.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLORDATIX_PM_G")
    End Sub
    ''' <summary>
    ''' Opens the promotions grid for the member number in txtLORDATIXNumber. An empty number stops
    ''' here with a message, before the dialog is created.
    ''' </summary>
    Private Sub pbPromos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPromos.Click
        Dim frm As frmShowGrid
        If txtLORDATIXNumber.Text = "" Then
            MsgBox(m_sMsg_0x9ccd87d3_LORDATIX_Number_or_Tier_can_not_be_e)
            Exit Sub
        End If

        Try
            frm = New frmShowGrid

            ' The member number, tier and name are handed to the grid form before it is shown
            ' modally. GetPromotions runs first, so if it throws, the Catch shows the message and
            ' no dialog opens.
            frm.sAccNum = txtLORDATIXNumber.Text
            frm.sTier = txtLORDATIXTier.Text
            frm.sFirstName = txtFirstName.Text
            frm.sLastName = txtLastName.Text
            frm.DT = GetPromotions(txtLORDATIXNumber.Text)
            frm.ShowDialog()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Sums the digits of strIn and returns True when that sum is a multiple of 10. For example,
    ''' "1234" sums to 10 and passes, while "1235" sums to 11 and fails. Every character must be a
    ''' digit for CInt to convert it. An empty string sums to 0 and so returns True.
    ''' </summary>
    Private Function IsMod10(ByRef strIn As String) As Boolean
        Dim i As Integer
        Dim gTot As Integer = 0

        IsMod10 = False

        For i = 1 To Len(strIn)
            gTot += CInt(Mid(strIn, i, 1))
        Next

        IsMod10 = ((gTot Mod 10) = 0)
    End Function
    ''' <summary>
    ''' Same digit sum as IsMod10, tested against 7 instead. For example, "16" sums to 7 and passes,
    ''' while "17" sums to 8 and fails.
    ''' </summary>
    Private Function IsMod7(ByRef strIn As String) As Boolean
        Dim i As Integer
        Dim gTot As Integer = 0

        IsMod7 = False

        For i = 1 To Len(strIn)
            gTot += CInt(Mid(strIn, i, 1))
        Next

        IsMod7 = ((gTot Mod 7) = 0)
    End Function

    ''' <summary>
    ''' An address type value of 2 unlocks the company name and moves focus to it. Any other type
    ''' empties the box before locking it, so no company name is left over from an earlier choice.
    ''' </summary>
    Private Sub cboEnroll_AddressType_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEnroll_AddressType.SelectionChangeCommitted
        If (cboEnroll_AddressType.SelectedValue = 2) Then
            ' Enable company
            txtCompanyName.ReadOnly = False
            txtCompanyName.Focus()
        Else
            ' Disable company
            txtCompanyName.Text = ""
            txtCompanyName.ReadOnly = True
        End If
    End Sub
    Private Sub EnrollExistingMemberInProgram()
    End Sub

    ''' <summary>
    ''' Loads the member picked in the guest grid, but only when the web service is enabled. Row 0
    ''' is never taken as a guest, and a grid with one row or fewer has nothing to choose.
    ''' </summary>
    Private Sub grdGuests_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGuests.Click
        Try
            If Not mblnIsWSEnabled Then
                Exit Sub
            Else
                If grdGuests.Rows.Count() <= 1 Then
                    Exit Sub
                End If

                If grdGuests.RowSel < 1 Then Exit Sub

                Cursor.Current = Cursors.WaitCursor
                ' The interface is cleared before the new member number is set from column 0 of
                ' the selected row. This keeps fields from a previously looked-up member out of
                ' what updateLordatixGuestInfo shows.
                Globals.LORDATIX_Interface.LORDATIX_Clear()
                Globals.LORDATIX_Interface.MemberNumber() = grdGuests(grdGuests.RowSel, 0)
                updateLordatixGuestInfo()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Any error in the lookup is shown by the Catch; this only restores the
            ' cursor.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Printing needs a non-blank member number on the shared interface, which a lookup or a grid
    ''' selection sets. The user confirms the number and name in a Yes/No box before pbPrintRep
    ''' runs.
    ''' </summary>
    Private Sub pbPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        If Globals.LORDATIX_Interface.MemberNumber IsNot Nothing AndAlso Globals.LORDATIX_Interface.MemberNumber.Trim() <> "" Then
            Dim lordatixNumberAndName As String = Globals.LORDATIX_Interface.MemberNumber.Trim() + " - " +
                Globals.LORDATIX_Interface.GivenName + " " + Globals.LORDATIX_Interface.SurName
            Dim digitalCertDialog As MsgBoxResult = MsgBox(m_sMsg_0xef495466_Do_you_want_to_print_this_membe & vbCrLf & vbCrLf & lordatixNumberAndName, vbYesNo)

            If digitalCertDialog = MsgBoxResult.Yes Then
                ' The two address lines are joined with one space and passed to pbPrintRep as a
                ' single address. The other values come straight from the interface.
                Dim fullAddress As String = Globals.LORDATIX_Interface.AddressLine1 + " " + Globals.LORDATIX_Interface.AddressLine2
                pbPrintRep(Globals.LORDATIX_Interface.MemberNumber, Globals.LORDATIX_Interface.GivenName, Globals.LORDATIX_Interface.SurName, fullAddress, Globals.LORDATIX_Interface.City, Globals.LORDATIX_Interface.StateCode, Globals.LORDATIX_Interface.PostalCode)
            End If
        Else
            MsgBox(m_sMsg_0xc0b1d82d_Please_lookup_select_the_LORDATIX_, vbInformation)
        End If
    End Sub
    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPrint2_G")
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPrint2_C")
    End Sub

    ''' <summary>
    ''' One handler serves both e-mail boxes. An empty box is allowed. A non-empty invalid address
    ''' shows a message, and e.Cancel = True keeps focus in that box until it is fixed or cleared.
    ''' </summary>
    Private Sub EmailAddress_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEnroll_EmailAddress.Validating, txtEMailLU.Validating
        If (CType(sender, TextBox).Text <> "") Then
            If (Not Utility.IsValidEMail(CType(sender, TextBox).Text)) Then
                CType(sender, TextBox).Focus()
                MsgBox(m_sMsg_0x12f65c5a_Invalid_Email_Address, MsgBoxStyle.Information)
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Order of sources: live interface values when lookupWasSuccessful is True, otherwise saved
    ''' guest data when immediateLordatixLookup is set, otherwise "n/a" in every label.
    ''' </summary>
    Private Sub populateLordatixProfileDetails(Optional ByVal lookupWasSuccessful As Boolean = False)
        ' The locals start empty and are set from exactly one source below. The labels are then
        ' written once at the end.
        Dim givenName As String = ""
        Dim middleName As String = ""
        Dim lastUpdated As String = ""
        Dim nightsToNextTier As String = ""
        Dim nightsToMaintainTier As String = ""
        Dim affinityProgram As String = ""
        Dim pointsBalance As String = ""
        Dim pointsExpire As String = ""
        Dim surName As String = ""

        If lookupWasSuccessful Then
            pointsBalance = Globals.LORDATIX_Interface.PointBalance
            nightsToMaintainTier = Globals.LORDATIX_Interface.NightsToMaintainTier
            nightsToNextTier = Globals.LORDATIX_Interface.NightsToNextTier
            pointsExpire = Globals.LORDATIX_Interface.PointsExpireDate
            affinityProgram = Globals.LORDATIX_Interface.ProgramCode
            ' Joins the short date and short time of the interface's last-update stamp with a
            ' space between them.
            lastUpdated = Globals.LORDATIX_Interface.LastUpdated.ToShortDateString() + " " + Globals.LORDATIX_Interface.LastUpdated.ToShortTimeString()
            givenName = Globals.LORDATIX_Interface.GivenName
            middleName = Globals.LORDATIX_Interface.MiddleName
            surName = Globals.LORDATIX_Interface.SurName
        Else
            If immediateLordatixLookup Then
                ' Bypasses the LORDATIX lookup and gets LORDATIX info from DB
                lookupWasSuccessful = getLordatixProfileDetails_Database(givenName, middleName, surName, pointsExpire, pointsBalance, lastUpdated, nightsToNextTier, nightsToMaintainTier, affinityProgram)
            End If

            If lookupWasSuccessful = False Then
                pointsExpire = "n/a"
                pointsBalance = "n/a"
                lastUpdated = "n/a"
                nightsToNextTier = "n/a"
                nightsToMaintainTier = "n/a"
                affinityProgram = "n/a"
                givenName = "n/a"
                middleName = "n/a"
                surName = "n/a"
            End If
        End If

        lblGivenName.Text = givenName
        lblMiddleName.Text = middleName
        lblSurName.Text = surName
        lbPointsExpire.Text = pointsExpire
        lbPointsBalance.Text = pointsBalance
        lbLastUpdated.Text = lastUpdated
        lbNightsToNextTier.Text = nightsToNextTier
        lbNightsToMaintainTier.Text = nightsToMaintainTier
        lbAffinityProgram.Text = affinityProgram
    End Sub

    ''' <summary>
    ''' Reads the saved profile for the current guestHistoryId. It fills the ByRef outputs from the
    ''' first LORDATIX_GuestInfo row and returns True. When there is no row it returns False and
    ''' leaves the outputs unchanged.
    ''' </summary>
    Private Function getLordatixProfileDetails_Database(ByRef givenName As String, ByRef middleName As String, ByRef surName As String,
            ByRef pointsExpire As String, ByRef pointsBalance As String, ByRef lastUpdated As String,
            ByRef nightsToNextTier As String, ByRef nightsToMaintainTier As String, ByRef affinityProgram As String) As Boolean
        Dim guestSQL As String = String.Format("SELECT * FROM LORDATIX_GuestInfo WHERE GuestHistoryID = {0}", guestHistoryId)
        Dim guestInfoDT As DataTable = Globals.SQLServer.ExecSQLReturnDT(guestSQL, "NewTable")

        If guestInfoDT.Rows.Count > 0 Then
            ' Every database null becomes "". Other values are converted to text as the outputs
            ' are assigned.
            givenName = IIf(IsDBNull(guestInfoDT.Rows(0).Item("GivenName")), "", guestInfoDT.Rows(0).Item("GivenName"))
            middleName = IIf(IsDBNull(guestInfoDT.Rows(0).Item("MiddleName")), "", guestInfoDT.Rows(0).Item("MiddleName"))
            surName = IIf(IsDBNull(guestInfoDT.Rows(0).Item("SurName")), "", guestInfoDT.Rows(0).Item("SurName"))
            pointsExpire = IIf(IsDBNull(guestInfoDT.Rows(0).Item("PointsExpireDate")), "", guestInfoDT.Rows(0).Item("PointsExpireDate"))
            pointsBalance = IIf(IsDBNull(guestInfoDT.Rows(0).Item("PointsBalance")), "", guestInfoDT.Rows(0).Item("PointsBalance"))
            lastUpdated = IIf(IsDBNull(guestInfoDT.Rows(0).Item("LastUpdated")), "", guestInfoDT.Rows(0).Item("LastUpdated"))
            nightsToNextTier = IIf(IsDBNull(guestInfoDT.Rows(0).Item("NightsToNextTier")), "", guestInfoDT.Rows(0).Item("NightsToNextTier"))
            nightsToMaintainTier = IIf(IsDBNull(guestInfoDT.Rows(0).Item("NightsToMaintainTier")), "", guestInfoDT.Rows(0).Item("NightsToMaintainTier"))
            ' The program code is kept with the guest's history (its LORDATIX_PromotionID), as the
            ' night audit stores it.
            Dim programDT As DataTable = DataGlobals.SQLServer.ExecSQLReturnDT("SELECT pc.PromotionCode FROM GuestHistory gh JOIN LORDATIX_PromotionCode pc ON pc.PromotionID = gh.LORDATIX_PromotionID WHERE gh.GuestHistoryID = @ID",
                                                                               {New System.Data.SqlClient.SqlParameter("@ID", guestHistoryId)}, "NewTable")
            ' The affinity program is "" when the guest history has no matching promotion row. The
            ' profile still counts as found, because only the GuestInfo row decides the return
            ' value.
            affinityProgram = If(programDT.Rows.Count > 0, programDT.Rows(0).Item("PromotionCode").ToString, "")

            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' A short-lived thread is started whose only job is to post work back to the form with
    ''' BeginInvoke. The radio click, lookup and guest update therefore run on the UI thread in that
    ''' order, so the lookup runs in LORDATIX-number mode.
    ''' </summary>
    Private Sub immediateLordatixLookup_entry()
        Dim progressThreadStart As New ThreadStart(Sub()
            Me.BeginInvoke(New MethodInvoker(Sub()
                rbtByLORDATIX.PerformClick()
                pbLookup_Click(Nothing, Nothing)
                updateLordatixGuestInfo()
            End Sub))
        End Sub)
        Dim progressThread As New Thread(progressThreadStart)
        progressThread.Start()
        ' Clears the flag as soon as the thread starts, without waiting for the queued lookup to
        ' run.
        immediateLordatixLookup = False
    End Sub
End Class
