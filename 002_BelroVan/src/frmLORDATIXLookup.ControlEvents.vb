' Handles the control events of the guest lookup and enrollment form. A chosen guest row is copied
' into LORDATIX_Interface and the dialog closes with OK. Four radio buttons switch between the
' search groups and the enrollment panel. Leaving a postal code box fills in city, state, street
' and country. Picking an enrollment country rebuilds its title list, and the miles and points
' options swap the partner fields and contact-type lists. Form state is shared across handlers
' through LORDATIXMode, mblnIsWSEnabled, mblnLoading and mblnNew, and Option Compare Text makes
' this file's string comparisons case-insensitive.
Option Compare Text
Imports BelroVan.Controls
Imports BelroVan.Business

Partial Public Class frmLORDATIXLookup
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Private Sub pbSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSelect.Click
        ' Row 0 is the grid's header row, so only a data row is copied back; with no data row
        ' selected the mode becomes LORDATIX_Error and the form stays open.
        If grdGuests.Row > 0 Then
            ' Member number and phone pass through Utility.OnlyNumeric, and the postal code
            ' through Utility.OnlyAlphaNumeric. The other cells are copied as they stand. Columns
            ' 0 to 14 and column 16 are read, and column 15 is not.
            LORDATIX_Interface.MemberNumber = Utility.OnlyNumeric(grdGuests(grdGuests.Row, 0))
            LORDATIX_Interface.ClubTier = grdGuests(grdGuests.Row, 1)
            ' The "0" prefix means an empty balance cell yields "0" rather than an empty value.
            ' For example, a cell holding "250" gives "0250".
            LORDATIX_Interface.PointBalance = "0" + grdGuests(grdGuests.Row, 2)
            LORDATIX_Interface.Title = grdGuests(grdGuests.Row, 3)
            LORDATIX_Interface.GivenName = grdGuests(grdGuests.Row, 4)
            LORDATIX_Interface.MiddleName = grdGuests(grdGuests.Row, 5)
            LORDATIX_Interface.SurName = grdGuests(grdGuests.Row, 6)
            LORDATIX_Interface.Suffix = grdGuests(grdGuests.Row, 7)
            LORDATIX_Interface.AddressLine1 = grdGuests(grdGuests.Row, 8)
            LORDATIX_Interface.AddressLine2 = grdGuests(grdGuests.Row, 9)
            LORDATIX_Interface.City = grdGuests(grdGuests.Row, 10)
            LORDATIX_Interface.StateCode = grdGuests(grdGuests.Row, 11)
            LORDATIX_Interface.PostalCode = Utility.OnlyAlphaNumeric(grdGuests(grdGuests.Row, 12), False, False)
            LORDATIX_Interface.CountryCode = grdGuests(grdGuests.Row, 13)
            LORDATIX_Interface.PhoneNumber = Utility.OnlyNumeric(grdGuests(grdGuests.Row, 14))
            LORDATIX_Interface.EMailAddress = grdGuests(grdGuests.Row, 16)
            ' Setting DialogResult hands OK back to the caller of ShowDialog, which can then read
            ' the copied fields from LORDATIX_Interface.
            LORDATIXMode = enLORDATIXMode.LORDATIX_Lookup
            DialogResult = DialogResult.OK
            Me.Close()
        Else
            LORDATIXMode = enLORDATIXMode.LORDATIX_Error
        End If
    End Sub

    Private Sub setProfileDetails()
    End Sub

    ''' <summary>
    ''' Serves as the error sink for the postal code selection dialogs, showing the exception text
    ''' in a message box.
    ''' </summary>
    Private Sub LORDATIXResult(ByVal strResult As String)
        MsgBox(strResult)
    End Sub

    ''' <summary>
    ''' One handler serves all four radio buttons. Each group box is enabled exactly when its own
    ''' button is checked, and the mode is recomputed on every change.
    ''' </summary>
    Private Sub rbtEnroll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtByLORDATIX.CheckedChanged, rbtNameAddr.CheckedChanged, rbtEnroll.CheckedChanged, rbtByEMail.CheckedChanged
        grpByLORDATIX.Enabled = rbtByLORDATIX.Checked
        grpByEMail.Enabled = rbtByEMail.Checked
        grpByNameAddr.Enabled = rbtNameAddr.Checked
        grpEnroll.Enabled = rbtEnroll.Checked

        ' Any of the three search options brings the guest list forward and hides the cancel
        ' button. Otherwise the enrollment panel comes forward. pbPromos and optMiles appear only
        ' when mblnIsWSEnabled is set.
        If (grpByLORDATIX.Enabled OrElse grpByNameAddr.Enabled OrElse grpByEMail.Enabled) Then
            grpEnroll.SendToBack()
            grpGuestList.BringToFront()
            pbCancel_LU.Visible = False
            pbPromos.Visible = mblnIsWSEnabled
        Else
            grpGuestList.SendToBack()
            grpEnroll.BringToFront()
            optMiles.Visible = mblnIsWSEnabled
        End If

        If rbtEnroll.Checked = True Then
            LORDATIXMode = enLORDATIXMode.LORDATIX_Enroll
        Else
            LORDATIXMode = enLORDATIXMode.LORDATIX_Lookup
        End If
        ' Reruns the Load handler to rebuild the form for the new mode. The mblnLoading guard
        ' stops this from re-entering Load while Load itself sets the radio buttons, since that
        ' would fire this handler again.
        If Not mblnLoading AndAlso Not mblnNew Then frmLORDATIXLookup_Load(sender, e)

    End Sub
    Private Sub txtEnroll_Zip_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnroll_Zip.Leave
        SearchZip()
    End Sub
    ''' <summary>
    ''' Two paths depend on IsValidUKZip. A UK match fills street lines and city, clears the state
    ''' and sets country 159. Any other code fills city, state and CountryID. A single row is
    ''' applied directly, several rows go to a picker dialog, and no rows change nothing.
    ''' </summary>
    Private Sub SearchZip()
        If txtEnroll_Zip.TextLength > 0 Then
            Dim dtgLoc As DataTable
            If Business.Utility.IsValidUKZip(txtEnroll_Zip.Text) Then
                dtgLoc = Business.Utility.GetCityStreetByUKZip(txtEnroll_Zip.Text)
                txtEnroll_State.Text = ""
                If dtgLoc IsNot Nothing AndAlso dtgLoc.Rows.Count <> 0 Then
                    If dtgLoc.Rows.Count = 1 Then
                        txtEnroll_Address1.Text = IIf(CStr(dtgLoc.Rows(0)("Addr1")) = "", "", CStr(dtgLoc.Rows(0)("Addr1")))
                        txtEnroll_City.Text = IIf(CStr(dtgLoc.Rows(0)("City")) = "", "", CStr(dtgLoc.Rows(0)("City")))
                        txtEnroll_Address2.Text = IIf(CStr(dtgLoc.Rows(0)("Addr2")) = "", "", CStr(dtgLoc.Rows(0)("Addr2")))
                        ' 159 is the country value assigned whenever the code passed IsValidUKZip.
                        ' It is also one of the IDs PopulateTitleCombo handles as its own case.
                        cboEnrollCountry.SelectedValue = 159
                    ElseIf dtgLoc.Rows.Count > 1 Then
                        Dim f As New frmSelectZipCityCountry
                        Try
                            f.DT = dtgLoc
                            f.ShowDialog()
                            ' A RowNumber below zero means nothing was picked, so the fields keep
                            ' their current text.
                            If f.RowNumber >= 0 Then
                                txtEnroll_Address1.Text = IIf(CStr(dtgLoc.Rows(f.RowNumber)("Addr1")) = "", "", CStr(dtgLoc.Rows(f.RowNumber)("Addr1")))
                                txtEnroll_City.Text = IIf(CStr(dtgLoc.Rows(f.RowNumber)("City")) = "", "", CStr(dtgLoc.Rows(f.RowNumber)("City")))
                                txtEnroll_Address2.Text = IIf(CStr(dtgLoc.Rows(f.RowNumber)("Addr2")) = "", "", CStr(dtgLoc.Rows(f.RowNumber)("Addr2")))
                                cboEnrollCountry.SelectedValue = 159
                            End If

                        Catch ex As Exception
                            LORDATIXResult(ex.Message)
                        Finally
                            ' Disposing in Finally releases the picker even when reading the
                            ' chosen row throws.
                            f.Dispose()
                        End Try
                    End If

                    ' Runs for any non-empty UK result, with or without a pick, so the user lands
                    ' in the first address line with the caret at its start.
                    txtEnroll_Address1.Focus()
                    txtEnroll_Address1.SelectionStart = 0
                End If
            Else
                dtgLoc = Business.Utility.GetCityStateCountryByZip(txtEnroll_Zip.Text)

                If dtgLoc.Rows.Count = 1 Then
                    txtEnroll_City.Text = IIf(CStr(dtgLoc.Rows(0)("City")) = "", "", CStr(dtgLoc.Rows(0)("City")))
                    txtEnroll_State.Text = IIf(CStr(dtgLoc.Rows(0)("State")) = "", "", CStr(dtgLoc.Rows(0)("State")))
                    ' Only a positive CountryID is selected. For example, 44 selects 44, while 0
                    ' or -1 selects 0.
                    cboEnrollCountry.SelectedValue = IIf(CInt(dtgLoc.Rows(0)("CountryID")) > 0, CInt(dtgLoc.Rows(0)("CountryID")), 0)
                ElseIf dtgLoc.Rows.Count > 1 Then
                    Dim f As New frmSelectZipCityCountry
                    Try
                        f.DT = dtgLoc
                        f.ShowDialog()
                        If f.RowNumber >= 0 Then
                            txtEnroll_City.Text = IIf(CStr(dtgLoc.Rows(f.RowNumber)("City")) = "", "", CStr(dtgLoc.Rows(f.RowNumber)("City")))
                            txtEnroll_State.Text = IIf(CStr(dtgLoc.Rows(f.RowNumber)("State")) = "", "", CStr(dtgLoc.Rows(f.RowNumber)("State")))
                            cboEnrollCountry.SelectedValue = IIf(CInt(dtgLoc.Rows(f.RowNumber)("CountryID")) > 0, CInt(dtgLoc.Rows(f.RowNumber)("CountryID")), 0)
                        End If

                    Catch ex As Exception
                        LORDATIXResult(ex.Message)
                    Finally
                        f.Dispose()
                    End Try
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only on a user choice, not when SearchZip sets SelectedValue
    ''' in code, so labels and titles update only after a manual pick. A required field's label gets
    ''' a leading "^", for example "^Title:".
    ''' </summary>
    Private Sub cboEnrollCountry_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEnrollCountry.SelectionChangeCommitted
        If IsLORDATIXTitleRequired(CInt(cboEnrollCountry.SelectedValue)) Then
            lblTitle.Text = "^" & m_sMsg_0x0052e2a5_Title & ":"
        Else
            lblTitle.Text = m_sMsg_0x0052e2a5_Title & ":"
        End If
        If IsLORDATIXStateRequired(CInt(cboEnrollCountry.SelectedValue)) Then
            lblState.Text = "^" & m_sMsg_0x00542625_State & ":"
        Else
            lblState.Text = m_sMsg_0x00542625_State & ":"
        End If
        ' Rebuilds the list after the labels, because whether a title is required decides if a
        ' blank entry is offered.
        PopulateTitleCombo()
    End Sub

    ''' <summary>
    ''' The list is rebuilt from scratch for the selected country. When a title is not required, a
    ''' blank first item lets the user choose no title. Each country ID group maps to a
    ''' "~"-separated string of salutations, and any unlisted ID gets the combined list.
    ''' </summary>
    Private Sub PopulateTitleCombo()
        Dim strSalutations As String
        cboEnroll_Title.Items.Clear()
        If Not IsLORDATIXTitleRequired(CInt(cboEnrollCountry.SelectedValue)) Then
            cboEnroll_Title.Items.Add("")
        End If
        Select Case CInt(cboEnrollCountry.SelectedValue)
            Case 1, 31, 194, 254
                strSalutations = "Sir~Prof.~Pastor~Prof. Dr.~Dr.~Rev.~Captain~Ms.~Miss~Mrs.~Mr."
            Case 159
                strSalutations = "Captain~Mrs.~Prof. Dr.~Rev.~Mr.~Dr.~Sir~Lord~Miss~Pastor~Prof.~Ms."
            Case 75
                strSalutations = "Mrs.~Ms.~Dr.~Mr."
            Case 10, 104, 171, 181, 185, 191, 192, 195, 198, 205, 215, 217, 223, 225, 226, 227, 228, 230, 232, 233, 242, 250, 251, 253, 255, 257
                strSalutations = "Prof.~Ms.~Miss~Mr.~Mrs.~Sir"
            Case 54
                strSalutations = "Mr.~Ms."
            Case 108
                strSalutations = "Mr.~Mrs.~Fr~Hr~Ms."
            Case 55
                strSalutations = "Madame~Mademoiselle~Monsieur"
            Case 77
                strSalutations = "Prof. ssa~Dott.~Dott. ssa~Ing.~Prof.~Sig.~Sig. ra"
            Case 130
                strSalutations = "D~D."
            Case 103
                strSalutations = "Mevrouw~heer"
            Case 115
                strSalutations = "Prof. Dr.~Prof.~Dr.~Exm Sr~Exmo Sr.~Eng~Herr Prof. Dr.~Eng.~D"
            Case 76, 152
                strSalutations = "Mr.~Mrs."
            Case 11
                strSalutations = "Frau Mag.~Herr~Mrs.~Frau Prof. Dr.~Frau Prof.~Frau Ing.~Frau Dipl.-Ing.~Herr Ing.~Herr Mag.~Herr Dipl.-Ing.~Herr Prof. Dr. Dr.~Herr Dr. Dr.~Herr Dr.~Herr Prof. Dr.~Herr Prof.~Mr.~Frau Dr.~Frau~Frau Dr. Dr."
            Case 60
                strSalutations = "Mrs.~Mr.~Frau Prof.~Frau Prof. Dr.~Herr~Frau Dr. Dr.~Frau~Frau Dr.~Herr Dr. Dr.~Herr Dr.~Herr Prof. Dr.~Herr Prof."
            Case 17
                strSalutations = "Mr.~Mevrouw~Monsieur~De Heer~Mrs.~Madame"
            Case 143
                strSalutations = "Ms.~Madame~Herr~Frau~Mrs.~Mr.~Monsieur"
            Case 63, 71, 73, 74, 80, 82, 92, 113, 125, 129, 145, 147, 162, 174, 175, 177, 178, 179, 206, 208, 213, 214, 219, 221, 224, 245, 249, 256
                strSalutations = "Mr.~Mrs.~Miss"
            Case 7, 18, 21, 25, 35, 37, 39, 49, 51, 56, 66, 68, 70, 98, 110, 111, 112, 135, 136, 139, 140, 150, 161, 163, 189, 236, 244
                strSalutations = "Sr.~Sra.~Srta.~D.~Dra.~Ing."
            Case Else
                strSalutations = ""
                strSalutations &= "Mr.~Mrs.~Miss~Ms.~Dr.~Prof.~Prof. Dr.~Pastor~Rev.~Sir~"
                strSalutations &= "Captain~Lord~"
                strSalutations &= "Fr~Hr~"
                strSalutations &= "Madame~Mademoiselle~Monsieur~"
                strSalutations &= "Prof. ssa~Dott.~Dott. ssa~Ing.~Sig.~Sig. ra~"
                strSalutations &= "D~D.~"
                strSalutations &= "Mevrouw~heer~"
                strSalutations &= "Herr~Herr Dr.~Herr Dr. Dr.~Herr Ing.~Herr Mag.~Herr Prof.~Herr Prof. Dr.~Herr Dipl.-Ing.~Herr Prof. Dr. Dr.~~"
                strSalutations &= "Frau~Frau Dr.~Frau Dr. Dr.~Frau Ing.~Frau Mag.~Frau Prof.~Frau Prof. Dr.~Frau Dipl.-Ing.~"
                strSalutations &= "De Heer~"
                strSalutations &= "Sr.~Sra.~Srta.~Ing.~Dra."
        End Select

        ' Split turns the string into one item per salutation. For example, "Mr.~Ms." becomes
        ' "Mr." and "Ms.", and an empty piece between two "~" becomes an empty item.
        Dim x() As String = Split(strSalutations, "~")
        For Each s In x
            cboEnroll_Title.Items.Add(s)
        Next s
        ' Sorting puts the items in alphabetical order no matter how each country's string is
        ' ordered, and the blank entry sorts to the top.
        cboEnroll_Title.Sorted = True

    End Sub

#End Region


    Private Sub txtZip_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZip.Leave
        SearchLUZip()
    End Sub
    ''' <summary>
    ''' Mirrors SearchZip for the lookup fields. The UK path fills only the city, and the caret is
    ''' not moved. The Using block disposes the picker dialog instead of a Finally.
    ''' </summary>
    Private Sub SearchLUZip()
        If txtZip.TextLength > 0 Then
            Dim dtgLoc As DataTable
            If Business.Utility.IsValidUKZip(txtZip.Text) Then
                dtgLoc = Business.Utility.GetCityStreetByUKZip(txtZip.Text)
                txtState.Text = ""
                ' The UK path leaves the fields untouched when the lookup returns Nothing or no
                ' rows. The state is already cleared before this check.
                If dtgLoc IsNot Nothing AndAlso dtgLoc.Rows.Count <> 0 Then
                    If dtgLoc.Rows.Count = 1 Then
                        txtCity.Text = IIf(CStr(dtgLoc.Rows(0)("City")) = "", "", CStr(dtgLoc.Rows(0)("City")))
                        cboLookupCountry.SelectedValue = 159
                    ElseIf dtgLoc.Rows.Count > 1 Then

                        Try
                            Using f As New frmSelectZipCityCountry
                            f.DT = dtgLoc
                            f.ShowDialog()
                            If f.RowNumber >= 0 Then
                                txtCity.Text = IIf(CStr(dtgLoc.Rows(f.RowNumber)("City")) = "", "", CStr(dtgLoc.Rows(f.RowNumber)("City")))
                                cboLookupCountry.SelectedValue = 159
                            End If

                            End Using
                        Catch ex As Exception
                            LORDATIXResult(ex.Message)
                        End Try
                    End If

                End If
            Else
                dtgLoc = Business.Utility.GetCityStateCountryByZip(txtZip.Text)

                ' The CountryID rule matches SearchZip: a positive value is selected and anything
                ' else selects 0.
                If dtgLoc.Rows.Count = 1 Then
                    txtCity.Text = IIf(CStr(dtgLoc.Rows(0)("City")) = "", "", CStr(dtgLoc.Rows(0)("City")))
                    txtState.Text = IIf(CStr(dtgLoc.Rows(0)("State")) = "", "", CStr(dtgLoc.Rows(0)("State")))
                    cboLookupCountry.SelectedValue = IIf(CInt(dtgLoc.Rows(0)("CountryID")) > 0, CInt(dtgLoc.Rows(0)("CountryID")), 0)
                ElseIf dtgLoc.Rows.Count > 1 Then

                    Try
                        Using f As New frmSelectZipCityCountry
                        f.DT = dtgLoc
                        f.ShowDialog()
                        If f.RowNumber >= 0 Then
                            txtCity.Text = IIf(CStr(dtgLoc.Rows(f.RowNumber)("City")) = "", "", CStr(dtgLoc.Rows(f.RowNumber)("City")))
                            txtState.Text = IIf(CStr(dtgLoc.Rows(f.RowNumber)("State")) = "", "", CStr(dtgLoc.Rows(f.RowNumber)("State")))
                            cboLookupCountry.SelectedValue = IIf(CInt(dtgLoc.Rows(f.RowNumber)("CountryID")) > 0, CInt(dtgLoc.Rows(f.RowNumber)("CountryID")), 0)
                        End If

                        End Using
                    Catch ex As Exception
                        LORDATIXResult(ex.Message)
                    End Try
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Records the cancel in mblnLUCanceled and raises the cancel event through DeviceEvent.
    ''' Whatever waits on that event reacts to it.
    ''' </summary>
    Private Sub pbCancel_LU_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel_LU.Click
        mblnLUCanceled = True
        DeviceEvent.SetEvent(enEvents.evCancel)
    End Sub

    Private Sub tmrCancel_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrCancel.Tick
        ' The timer is stopped first so this runs once per Start instead of repeating every
        ' interval.
        tmrCancel.Stop()
        pbCancel_LU.Visible = True
        Me.BringToFront()
        Me.Focus()
        pbCancel_LU.Focus()
        ' Any previous tooltip is disposed before a new one is made, so repeated ticks do not pile
        ' up ToolTip instances.
        If Not (mttToolTip Is Nothing) Then mttToolTip.Dispose()
        mttToolTip = New System.Windows.Forms.ToolTip

        ' Delays are in milliseconds. The hint appears after 0.8 s, stays up for 10 s and
        ' reappears 0.4 s after moving between controls. ShowAlways shows it even when the form is
        ' not active.
        mttToolTip.AutoPopDelay = 10000
        mttToolTip.InitialDelay = 800
        mttToolTip.ReshowDelay = 400
        mttToolTip.ShowAlways = True

        mttToolTip.SetToolTip(pbCancel_LU, m_sMsg_0x305d615a_Click_again_to_Cancel)
    End Sub

    ''' <summary>
    ''' Shared by optMiles and optPoints and skipped while mblnNew is set. Miles shows the partner
    ''' fields, uses the web-service phone and email lists, fixes the phone type at 1 and clears the
    ''' partner choice. Points hides and clears the partner fields and picks the lists by
    ''' mblnIsWSEnabled.
    ''' </summary>
    Private Sub optMiles_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optMiles.CheckedChanged, optPoints.CheckedChanged
        If mblnNew Then Exit Sub
        If optMiles.Checked = True Then
            lblPartner.Visible = True
            cboPartners.Visible = True
            lblPartAcctNum.Visible = True
            txtPartnerAccNum.Visible = True
            cboEnroll_PhoneLocation.DataSource = marrPhoneUseTypeWS
            cboEnroll_PhoneType.SelectedValue = 1
            ' The phone type stays fixed at 1 and cannot be changed while miles is chosen. The
            ' points branch enables it again.
            cboEnroll_PhoneType.Enabled = False
            cboEnroll_EmailType.DataSource = marrEmailTypeWS
            cboPartners.SelectedIndex = -1
        Else
            lblPartner.Visible = False
            cboPartners.Visible = False
            lblPartAcctNum.Visible = False
            txtPartnerAccNum.Visible = False
            txtPartnerAccNum.Text = ""
            If mblnIsWSEnabled Then
                cboEnroll_PhoneLocation.DataSource = marrPhoneUseTypeWS
                cboEnroll_EmailType.DataSource = marrEmailTypeWS
            Else
                cboEnroll_PhoneLocation.DataSource = marrPhoneUseType
                cboEnroll_EmailType.DataSource = marrEmailType
            End If
            cboEnroll_PhoneType.Enabled = True
            cboEnroll_PhoneType.SelectedValue = 1
            ' Returning to points restores the promotion code held in LORDATIX_Interface.
            CboBWPromotionCode.SelectedValue = LORDATIX_Interface.BWPromotionCodeID
        End If
        ' Display and value members are set after either branch assigns its DataSource.
        ' SelectedIndex = 0 then picks the first entry, which needs each bound list to hold at
        ' least one item.
        cboEnroll_PhoneLocation.DisplayMember = "Description"
        cboEnroll_PhoneLocation.ValueMember = "ID"
        cboEnroll_PhoneLocation.SelectedIndex = 0
        cboEnroll_EmailType.DisplayMember = "Description"
        cboEnroll_EmailType.ValueMember = "ID"
        cboEnroll_EmailType.SelectedIndex = 0
    End Sub

    Private Sub txtPartnerAccNum_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPartnerAccNum.Leave
        ' Leaving the box empty puts the focus back and shows a prompt, so the user cannot move on
        ' without a partner account number. Any other text goes to ValidatePartnerAccNum.
        If txtPartnerAccNum.Text = "" Then
            txtPartnerAccNum.Focus()
            MsgBox(m_sMsg_0x801dcc39_Please_enter_the_partner_accoun)
        Else
            ValidatePartnerAccNum()
        End If
    End Sub
End Class
