' Fills the guest-profile controls of the reservation form from the first GuestHistory row in the
' shared dataset mdsFroRes, and does nothing when that table has no rows. Along the way it formats
' the member code and the phone and fax numbers, shows or hides the two offer groups, and picks
' default confirmation, payment, rate and source selections. It also copies several values into
' form-level fields such as miCLID, mstrCCNum, mstrFranchiseMemberID and the driver-license and
' tier strings. Option Compare Text makes every string = and <> test here case-insensitive.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frmFroRes : Inherits System.Windows.Forms.Form

#Region "Member Variables"

    '*********************************************************************
    'SHARED FRONT OFFICE RESERVATIONS INFORMATION
    '*********************************************************************

    'The mdsFroRes contains all data connected with a guest, including all
    'reservations, room class requests, allocations maps, notes, deposits, 
    'cash transactions, payments, etc.  It is a dataset with many tables
    'that relate to one another.

    'This is a shared dataset across Reservations, Transaction Detail, and 
    'Accounts Receivable.

#End Region

#Region " Windows Form Designer generated code "

#End Region

#Region "Form Procedures"

    ''' <summary>
    ''' Needs mdsFroRes loaded with a GuestHistory table, since a missing table name returns Nothing
    ''' and the Rows access below would then fail.
    ''' </summary>
    Private Sub FillTextBoxesGuest()

        Dim dr As DataRow

        ' Only row 0 is read, so any later rows are ignored.
        If mdsFroRes.Tables("GuestHistory").Rows.Count > 0 Then
            dr = mdsFroRes.Tables("GuestHistory").Rows(0)
            ' Appending "" turns a DBNull column into empty text, so null fields show as blank
            ' boxes.
            txtGuestID.Text = dr("GuestIncentiveCode") & ""
            txtLName.Text = dr("LastName") & ""
            txtFName.Text = dr("FirstName") & ""
            txtAddr1.Text = dr("Addr1") & ""
            txtAddr2.Text = dr("Addr2") & ""
            txtCity.Text = dr("City") & ""
            txtState.Text = dr("State") & ""
            txtZip.Text = dr("Zip") & ""

            txtAreaCode.Text = dr("AreaCode") & ""
            cboCountry.SelectedValue = dr("CountryID")
            txtCountryCode.Text = dr("CountryCode") & ""

            'LORDATIX DBA Change------------------
            If Globals.LicenseKey.CRZalriTro2 Then
                ' Codes that start with this six-character prefix are shown as the prefix, a dash,
                ' and the remainder run through AddDashes with 1. Any other code goes through
                ' AddDashes whole with 0. A code shorter than six characters cannot match, because
                ' Left returns the whole string.
                If Strings.Left(CStr(dr("FranchiseMemberCode") & ""), 6) = "600663" Then
                    ' Mid from position 7 takes everything after the prefix, so a code that is
                    ' exactly the prefix yields "".
                    Dim RightString As String = CStr(Mid(CStr(dr("FranchiseMemberCode")), 7))
                    txtFranchiseMemberID.Text = "600663" & "-" & Reservation.AddDashes(RightString & "", 1)
                Else
                    txtFranchiseMemberID.Text = Reservation.AddDashes(dr("FranchiseMemberCode") & "", 0)
                End If
            Else
                txtFranchiseMemberID.Text = dr("FranchiseMemberCode") & ""
            End If
            '------------------------------------------------

            txtEmail.Text = dr("Email") & ""

            'Show the member promo options unless the member code is a hotel code.
            If (Globals.LicenseKey.CRZalriTro2 AndAlso txtEmail.Text <> "" AndAlso _
                (txtFranchiseMemberID.Text = "" OrElse CStr(dr("FranchiseMemberCode") & "").Length < 6 OrElse _
                 Strings.Left(CStr(dr("FranchiseMemberCode") & ""), 6) <> "600663")) OrElse _
               (Globals.LicenseKey.Cendyn AndAlso Cendyn.IsLoyaltySignup()) Then
                ' The groups show when the first license flag is on, an email exists, and the
                ' member code lacks the prefix (blank, shorter than six, or different), or when
                ' the second license flag's loyalty signup applies. The blank test reads the
                ' formatted text set just above, so that step must run first.
                grpBWOffer.Visible = True
                grpPartnerOffer.Visible = True
                ' A null opt-in leaves both Y and N unchecked, so neither answer is preselected.
                ' Otherwise N is always the opposite of Y.
                If Not IsDBNull(dr("BWOptIn")) Then
                    rbtBWOfferY.Checked = dr("BWOptIn")
                    rbtBWOfferN.Checked = Not rbtBWOfferY.Checked
                Else
                    rbtBWOfferY.Checked = False
                    rbtBWOfferN.Checked = False
                End If
                If Not IsDBNull(dr("PartnerOptIn")) Then
                    rbtPartnerOfferY.Checked = dr("PartnerOptIn")
                    rbtPartnerOfferN.Checked = Not rbtPartnerOfferY.Checked
                Else
                    rbtPartnerOfferY.Checked = False
                    rbtPartnerOfferN.Checked = False
                End If
            Else
                ' Hidden groups are also cleared, so answers from a previously shown guest do not
                ' stay checked.
                rbtBWOfferY.Checked = False
                rbtBWOfferN.Checked = False
                rbtPartnerOfferY.Checked = False
                rbtPartnerOfferN.Checked = False
                grpBWOffer.Visible = False
                grpPartnerOffer.Visible = False
            End If


            txtTaxNumber.Text = dr("TaxNumber") & ""
            ' Splits the stored digits at iTelephonePart2. If that setting were 3, a Fax of
            ' "5551234" would show "555-1234", and a blank Fax shows just "-".
            txtFax.Text = Strings.Left(CStr(dr("Fax") & ""), Globals.VM_App.iTelephonePart2) & "-" & _
                Mid(dr("Fax") & "", Globals.VM_App.iTelephonePart2 + 1) & ""
            txtFaxArea.Text = dr("FaxAreaCode") & ""
            ' The fax country box reuses CountryCode, the same column as txtCountryCode.
            txtFaxCountry.Text = dr("CountryCode") & ""
            txtTelephone.Text = Strings.Left(CStr(dr("Telephone") & ""), Globals.VM_App.iTelephonePart2) & "-" & _
                Mid(dr("Telephone") & "", Globals.VM_App.iTelephonePart2 + 1)

            chkAllowSMS.Checked = dr("AllowNotification")

            'Set default confirmation preference.  Only use email if email was 
            'added to guest record.  Otherwise use the guest's stored preference,
            'or letter if there is none.
            If Not IsDBNull(dr("Email")) AndAlso Utility.IsValidEMail(dr("Email")) Then
                cboConf.SelectedValue = 2
            Else
                If IsDBNull(dr("ConPrefID")) Then
                    cboConf.SelectedValue = 1
                Else
                    cboConf.SelectedValue = dr("ConPrefID")
                End If
            End If

            ' Both are blanked before the payment logic, so only the corporate branch below
            ' refills txtPmtTypeValue.
            txtPmtTypeValue.Text = ""
            txtExpDate.Text = ""

            'Save the CC info
            mstrCCNum = ""  'Don't display cc number

            ' Method 16 changes the selection only for a new reservation with no miCLID. Method 17
            ' fills the corporate details. Any other stored method, or a null one, is applied only
            ' while miCLID is 0, so an already-set miCLID keeps the current payment selection.
            If Not IsDBNull(dr("PaymentMethodID")) Then
                If CInt(dr("PaymentMethodID")) = 16 Then
                    If mbNewRes And (miCLID = 0) Then
                        'Cash
                        cboPmtMethod.SelectedValue = 12
                    End If
                ElseIf CInt(dr("PaymentMethodID")) = 17 Then
                    'Populate Payment Type to Corporate
                    cboPmtMethod.SelectedValue = 17
                    ' Trailing spaces are trimmed, e.g. "AB1  " and "ABC Co  " give "AB1: ABC Co".
                    txtPmtTypeValue.Text = RTrim(dr("CLAcct") & "") & ": " & RTrim(dr("Company") & "")

                    mstrCCNum = ""  'Don't display cc number

                    If Not IsDBNull(dr("CLID")) Then
                        ' When CLID is null, miCLID keeps its earlier value, and that value is
                        ' what CheckRatePrivate tests next.
                        miCLID = dr("CLID")
                    End If

                    'Populate Rate Type to Private
                    If Reservation.CheckRatePrivate(miCLID) Then
                        cboRatePrivate.SelectedValue = -1
                    End If
                Else
                    If miCLID = 0 Then
                        cboPmtMethod.SelectedValue = CInt(dr("PaymentMethodID"))
                    End If
                End If
            Else
                If miCLID = 0 Then
                    cboPmtMethod.SelectedValue = 12
                End If
            End If
            ' Only positive source ids are used. New reservations always take the stored source.
            ' Existing ones take it unless the trimmed sales code equals either listed code, with
            ' or without the leading zero.
            If Not IsDBNull(dr("SourceCodeID")) Then
                If CInt(dr("SourceCodeID")) > 0 Then
                    Dim strSC As String
                    strSC = Trim(Reservation.GetSalesSourceCode(CInt(dr("SourceCodeID"))))
                    If mbNewRes Then
                        cboSource.SelectedValue = dr("SourceCodeID")
                    Else
                        'Previously, the employee number would override the source if the 
                        'GCCI record was updated. The employee number is no longer on the 
                        'GUI and is not necessarily populated in the GCCI record.
                        If strSC <> "01591830" AndAlso _
                           strSC <> "1591830" Then
                            cboSource.SelectedValue = dr("SourceCodeID")
                        End If
                    End If
                End If
            End If

            cboMarket.SelectedValue = dr("MarketSegmentID")
            cboProfile.SelectedValue = dr("GuestTypeID")
            cboReason.SelectedValue = dr("ReasonforStayID")
            cboReferral.SelectedValue = dr("ReferralMethodID")
            cboProfile.SelectedValue = dr("GuestTypeID")
            cboPhoneType1.SelectedValue = CInt(dr("PhoneTypeID1"))
            cboPhoneType2.SelectedValue = CInt(dr("PhoneTypeID2"))

            ' A null date leaves the box's existing text untouched rather than blanking it.
            If Not IsDBNull(dr("FirstDate")) Then txtFirstDate.Text = Format(CDate(dr("FirstDate")), Globals.VM_Date.VM_DateInfo.dtShortFormat)
            If Not IsDBNull(dr("LastDate")) Then txtLastDate.Text = Format(CDate(dr("LastDate")), Globals.VM_Date.VM_DateInfo.dtShortFormat)
            If Not IsDBNull(dr("BirthDay")) Then txtBirthDate.Text = Format(CDate(dr("BirthDay")), Globals.VM_Date.VM_DateInfo.dtShortFormat)

            ' "0" shows the night count as a whole number, and "C" shows revenue as currency in
            ' the current culture.
            txtNumNights.Text = Format(dr("NumberOfNights"), "0")
            txtRoomRev.Text = Format(dr("TotalRoomRevenue"), "C")

            ' The tier box is highlighted whenever any member ID text was produced above,
            ' including the dashed form.
            If Len(txtFranchiseMemberID.Text) > 0 Then
                txtLORDATIXTier.BackColor = Color.Yellow
            Else
                txtLORDATIXTier.BackColor = Color.White
            End If

            ' Stores the formatted text with its dashes, not the raw column value.
            mstrFranchiseMemberID = txtFranchiseMemberID.Text

            ' Fills from the same column as txtGuestID.
            txtMemberNum.Text = dr("GuestIncentiveCode") & ""
            If Not IsDBNull(dr("GuestIncentiveEffDate")) Then txtEffectiveDate.Text = Format(CDate(dr("GuestIncentiveEffDate")), Globals.VM_Date.VM_DateInfo.dtShortFormat)

            'Common fields from GCCI
            mstrDriverLicense = dr("DriverLicense") & ""
            mstrDriverLicenseState = dr("DriverLicenseState") & ""
            mstrLORDATIXTier = dr("GCCITier") & ""
            txtLORDATIXTier.Text = mstrLORDATIXTier
            mstrLORDATIX_PromotionCodeID = dr("LORDATIX_PromotionID")

            ' An empty internal-comments box simply takes the guest comment. Otherwise, when a
            ' group dataset supplies a non-null InternalComment, the box becomes group comment,
            ' "|", guest comment, cut to 120 characters, e.g. "Late arrival|VIP". With no group
            ' comment, the existing text stays.
            If Not IsDBNull(dr("Comments")) Then

                If txtInternal.Text = "" Then
                    txtInternal.Text = dr("Comments")
                Else
                    'If called from groups then there may be comments updated in the GroupAllocation table.
                    If Not (mdsFroGro Is Nothing) AndAlso Not (mdsFroGro.Tables("GroupAllocation") Is Nothing) AndAlso mdsFroGro.Tables("GroupAllocation").Rows.Count > 0 Then
                        If Not IsDBNull(mdsFroGro.Tables("GroupAllocation").Rows(0)("InternalComment")) Then
                            txtInternal.Text =
                                Strings.Left(CStr(mdsFroGro.Tables("GroupAllocation").Rows(0)("InternalComment")) & "|" &
                                     CStr(dr("Comments")), 120)
                        End If
                    End If
                End If
            End If

            'Reset bNewGuest flag for txtLName validation procedure
            dr = Nothing
            ' This is reached only when a row existed, so an empty GuestHistory table leaves
            ' bNewGuest unchanged.
            bNewGuest = False
        End If

    End Sub

#End Region


End Class
