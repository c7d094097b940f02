' Fills a modification-log grid from the ResModLog table, and attaches a guest to the current
' reservation. AddNewGuest reloads mdsFroRes for the main guest. It then asks
' AddNewGuestRow_IsDupsFound to put one GuestHistory row into that dataset: either a copy of a
' matching stored record or a new row built from the form by AddNewGuestRow. Only the new-row case
' is inserted. The resulting GuestHistoryID names any scanned ID images and drives a second reload
' of mdsFroRes, so the dataset and gGuestHistoryID change together.
Option Compare Text

Imports System.IO
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business.Globals

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds the grid cell by cell. Row 0 is the fixed header, so the grid gets one more row
    ''' than the log table, and grid row i shows table row i - 1; three log rows give grid rows 1 to
    ''' 3.
    ''' </summary>
    Private Sub LoadModDetail()

        With grdModDetail
            .Clear(ClearFlags.All)
            ' The grid is unbound before its row and column counts are set, because it is filled
            ' by hand rather than through binding.
            .DataSource = Nothing

            .Rows.Count = mdsFroRes.Tables("ResModLog").Rows.Count + 1
            .Cols.Count = 6

            .Cols(0).Caption = m_sMsg_0x00042625_Date
            .Cols(0).Format = VM_Date.VM_DateInfo.dtShortFormat
            .Cols(1).Caption = m_sMsg_0x00052fb5_Time
            .Cols(2).Caption = m_sMsg_0x0045a24b_Clerk
            .Cols(3).Caption = m_sMsg_0x2b34dc38_Field_Action
            .Cols(4).Caption = m_sMsg_0xa6507b7c_Old_Value
            .Cols(4).TextAlign = TextAlignEnum.LeftCenter
            .Cols(5).TextAlign = TextAlignEnum.LeftCenter
            .Cols(5).Caption = m_sMsg_0x25507b7d_New_Value

            .Cols(0).Width = 100
            .Cols(1).Width = 100
            .Cols(2).Width = 75
            .Cols(3).Width = 200
            .Cols(4).Width = 150
            .Cols(5).Width = 150

            .Styles.Fixed.BackColor = Business.Utility.GridHeaderBkgrColor()
            .Styles.Fixed.ForeColor = Business.Utility.GridHeaderTextColor()
            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter

            For i As Integer = 1 To mdsFroRes.Tables("ResModLog").Rows.Count
                grdModDetail(i, 0) = mdsFroRes.Tables("ResModLog").Rows(i - 1)("ModDate")
                ' Column 1 reads the same ModDate value as column 0, formatted as a time, so one
                ' timestamp shows as separate date and time columns.
                grdModDetail(i, 1) = Format(mdsFroRes.Tables("ResModLog").Rows(i - 1)("ModDate"), "Medium Time")
                grdModDetail(i, 2) = mdsFroRes.Tables("ResModLog").Rows(i - 1)("EmpLogIn")
                grdModDetail(i, 3) = mdsFroRes.Tables("ResModLog").Rows(i - 1)("FieldName")
                grdModDetail(i, 4) = mdsFroRes.Tables("ResModLog").Rows(i - 1)("OldValue")
                grdModDetail(i, 5) = mdsFroRes.Tables("ResModLog").Rows(i - 1)("NewValue")
            Next

        End With

    End Sub

    Private Sub AddNewGuest()
        Try
            ' Calling this method is resetting the Guest Info to the Main Guest. (This is causing issues with room phones)
            ' Initialize to Res Main Guest and Folio
            mdsFroRes = Business.Reservation.GetReservationGuestInfoDS(gResID, -1, gFolioNumber)

            ' Add new guest to GuestHistoryID table
            ' If Guest exists then simply change it here
            If AddNewGuestRow_IsDupsFound() = False Then
                ' Runs only when no duplicate was found. A copied duplicate row already carries a
                ' stored GuestHistoryID, so nothing is inserted for it.
                Business.Reservation.InsertGuestHistory(mdsFroRes)
            End If

            ' Takes the ID from the first GuestHistory row, so this relies on the row added by the
            ' duplicate check or by AddNewGuestRow sitting at index 0.
            gGuestHistoryID = mdsFroRes.Tables("GuestHistory").Rows(0)("GuestHistoryID")

            ' Rename ID_Pic.jpg and ID_Sig.jpg to identify the saved photos for later retreaval
            If mblnIDScanner = True Then
                ' Image-file errors show a scanner message but do not stop the method, so the
                ' dataset reload and flag reset below still happen.
                Try
                    Dim strIDPic As String = ".\ID_Pic.jpg"
                    Dim strIDPicFinal As String

                    If File.Exists(strIDPic) Then
                        ' Any earlier image for this guest is deleted first, because File.Move
                        ' throws when the destination file already exists.
                        strIDPicFinal = Business.Utility.VM_SharePath & "Photos\IDs\ID_Pic_" & gGuestHistoryID & ".jpg"
                        If File.Exists(strIDPicFinal) Then
                            File.Delete(strIDPicFinal)
                        End If
                        File.Move(strIDPic, strIDPicFinal)
                    End If

                    strIDPic = ".\ID_Sig.jpg"
                    If File.Exists(strIDPic) Then
                        strIDPicFinal = Business.Utility.VM_SharePath & "Photos\IDs\ID_Sig_" & gGuestHistoryID & ".jpg"
                        If File.Exists(strIDPicFinal) Then
                            File.Delete(strIDPicFinal)
                        End If
                        File.Move(strIDPic, strIDPicFinal)
                    End If
                Catch ex As Exception
                    MsgBox(m_sMsg_0x01703098_Scanner_Error & Space(1) & ex.Message)
                End Try
            End If

            ' Reloads with the resolved guest ID so the dataset holds this guest rather than the
            ' main guest loaded at the start.
            mdsFroRes = Business.Reservation.GetReservationGuestInfoDS(gResID, gGuestHistoryID, gFolioNumber)

            ' Turn off new guest indicator
            bNewGuest = False

            If bLoaded = False Then
                LoadCombo()
            End If
        Catch ex As Exception
            ' Validation exceptions from AddNewGuestRow, such as a missing name or payment method,
            ' end here, and bNewGuest keeps its value.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a GuestHistory row from the form. Empty fields leave their columns unset. Every throw
    ''' happens before Rows.Add, so a failed validation adds nothing to the table.
    ''' </summary>
    Private Sub AddNewGuestRow()
        Dim row_New As DataRow
        row_New = mdsFroRes.Tables("GuestHistory").NewRow

        If txtFranchiseMemberID.Text <> "" Then
            row_New("FranchiseMemberCode") = Business.Utility.OnlyNumeric(txtFranchiseMemberID.Text)
        End If

        If txtGuestID.Text <> "" Then
            row_New("GuestIncentiveCode") = txtGuestID.Text
        End If

        If txtLName.Text <> "" Then
            row_New("LastName") = txtLName.Text
        Else
            Throw New Exception(m_sMsg_0x9b387909_Please_enter_the_Guest_Last_Nam)
        End If

        If txtFName.Text <> "" Then
            row_New("FirstName") = txtFName.Text
        Else
            Throw New Exception(m_sMsg_0x915a26d7_Please_enter_the_Guest_First_Na)
        End If

        If txtAddr1.Text <> "" Then
            row_New("Addr1") = txtAddr1.Text
        End If

        If txtAddr2.Text <> "" Then
            row_New("Addr2") = txtAddr2.Text
        End If

        If txtCity.Text <> "" Then
            row_New("City") = txtCity.Text
        End If

        If txtState.Text <> "" Then
            ' The state is stored uppercased, matching the uppercased value the duplicate query
            ' compares against.
            row_New("State") = UCase(txtState.Text)
        End If

        If txtZip.Text <> "" Then
            row_New("Zip") = txtZip.Text
        End If

        If txtAreaCode.Text <> "" Then
            row_New("AreaCode") = txtAreaCode.Text
        End If

        If cboCountry.Text <> "" Then
            row_New("CountryID") = CInt(cboCountry.SelectedValue)
        End If

        If txtCountryCode.Text <> "" Then
            row_New("CountryCode") = txtCountryCode.Text
        End If

        ' Opt-in flags are written only when an email is present and one button of the pair is
        ' chosen. The stored value is whether the Yes button is checked.
        If Trim(txtEmail.Text) <> "" Then
            row_New("Email") = txtEmail.Text
            If rbtBWOfferY.Checked = True OrElse rbtBWOfferN.Checked = True Then
                row_New("BWOptIn") = rbtBWOfferY.Checked
            End If
            If rbtPartnerOfferY.Checked = True OrElse rbtPartnerOfferN.Checked = True Then
                row_New("PartnerOptIn") = rbtPartnerOfferY.Checked
            End If
        End If

        If txtTaxNumber.Text <> "" Then
            row_New("TaxNumber") = txtTaxNumber.Text
        End If

        If txtFax.Text <> "" Then
            ' Only digits are kept, cut to the combined length of the two phone parts. If those
            ' parts sum to 7, "555-123-4567" becomes "5551234".
            row_New("Fax") = Strings.Left(Business.Utility.OnlyNumeric(txtFax.Text), VM_App.iTelephonePart2 + VM_App.iTelephonePart3)
        End If
        If txtTelephone.Text <> "" Then
            row_New("Telephone") = Strings.Left(Business.Utility.OnlyNumeric(txtTelephone.Text), VM_App.iTelephonePart2 + VM_App.iTelephonePart3)
        End If
        row_New("AllowNotification") = chkAllowSMS.Checked
        If cboPhoneType1.Text <> "" Then
            row_New("PhoneTypeID1") = CInt(cboPhoneType1.SelectedValue)
        End If

        If cboPhoneType2.Text <> "" Then
            row_New("PhoneTypeID2") = CInt(cboPhoneType2.SelectedValue)
        End If

        ' Focus moves to the payment combo before the throw so the user lands on the missing
        ' field.
        If cboPmtMethod.Text = "" Then
            cboPmtMethod.Focus()
            Throw New Exception(m_sMsg_0x5783374b_Please_select_the_Method_of_Pay & " ")
        End If

        ' A selected value of 16 is stored as payment method 12, and any other positive value is
        ' stored as is.
        If cboPmtMethod.SelectedValue > 0 Then
            Select Case CInt(cboPmtMethod.SelectedValue)
                Case 16  ' Check for CreditLink transaction

                    row_New("PaymentMethodID") = 12
                Case Else
                    row_New("PaymentMethodID") = CInt(cboPmtMethod.SelectedValue)
            End Select
        End If

        ' Check for CreditLink transaction
        Select Case CInt(cboPmtMethod.SelectedValue)
            Case 16  ' Check for CreditLink transaction

            ' Only value 17 stores the CLID, and only when miCLID is positive. Value 16 stores
            ' nothing here.
            Case 17
                If miCLID > 0 Then
                    row_New("CLID") = miCLID
                End If
            Case Else
                ' do nothing
        End Select

        ' These lookups are written only for a positive selected value, so an unselected combo
        ' leaves the column empty.
        If cboIATA.SelectedValue > 0 Then
            row_New("TravelAgentID") = CInt(cboIATA.SelectedValue)
        End If

        If cboMarket.SelectedValue > 0 Then
            row_New("MarketSegmentID") = CInt(cboMarket.SelectedValue)
        End If

        If cboProfile.SelectedValue > 0 Then
            row_New("GuestTypeID") = CInt(cboProfile.SelectedValue)
        End If

        If cboReason.SelectedValue > 0 Then
            row_New("ReasonForStayID") = CInt(cboReason.SelectedValue)
        End If

        If cboReferral.SelectedValue > 0 Then
            row_New("ReferralMethodID") = CInt(cboReferral.SelectedValue)
        End If

        If cboSource.SelectedValue > 0 Then
            row_New("SourceCodeID") = CInt(cboSource.SelectedValue)
        End If

        If cboProfile.SelectedIndex > 0 Then
            row_New("GuestTypeID") = CInt(cboProfile.SelectedValue)
        End If


        If mstrDriverLicense <> "" Then
            row_New("DriverLicense") = mstrDriverLicense
        End If

        If mstrDriverLicenseState <> "" Then
            row_New("DriverLicenseState") = mstrDriverLicenseState
        End If

        If mstrLORDATIXTier <> "" Then
            row_New("GCCITier") = mstrLORDATIXTier
        End If

        ' Values of 1 or less are stored as promotion 1.
        If mstrLORDATIX_PromotionCodeID > 1 Then
            row_New("LORDATIX_PromotionID") = mstrLORDATIX_PromotionCodeID
        Else
            row_New("LORDATIX_PromotionID") = 1
        End If

        ' Every new guest is opted into email and marked GroupHistory 0, which is the value the
        ' duplicate query filters on.
        row_New("EMailOptIn") = True
        row_New("GroupHistory") = 0

        mdsFroRes.Tables("GuestHistory").Rows.Add(row_New)

    End Sub

    ''' <summary>
    ''' Always adds exactly one row to GuestHistory: a copy of the newest stored guest whose first
    ''' and last name, Addr1, City, State and Zip match the form, or a new row from AddNewGuestRow.
    ''' Null address columns compare as empty text, so a blank text box matches them.
    ''' </summary>
    Private Function AddNewGuestRow_IsDupsFound() As Boolean
        Dim strSql As String = ""
        Dim dt As DataTable = New DataTable
        Dim row_New As DataRow

        ' check if GuestHistory already exists
        strSql = " SELECT Top 1 * FROM GuestHistory Where "
        ' Single quotes are doubled so the text stays inside the SQL literal; O'Neil becomes
        ' 'O''Neil'.
        strSql = strSql & " FirstName = '" & Replace(txtFName.Text, "'", "''") & "' And "
        strSql = strSql & " LastName = '" & Replace(txtLName.Text, "'", "''") & "' And "
        strSql = strSql & " IsNull(Addr1,'') = '" & Replace(txtAddr1.Text, "'", "''") & "' And "
        strSql = strSql & " IsNull(City,'') = '" & Replace(txtCity.Text, "'", "''") & "' And "
        strSql = strSql & " IsNull(State,'') = '" & Replace(UCase(txtState.Text), "'", "''") & "' And "
        strSql = strSql & " IsNull(Zip,'') = '" & Replace(txtZip.Text, "'", "''") & "' "
        strSql = strSql & " AND GroupHistory = 0 "
        ' With Top 1, descending ID order picks the most recently created matching record.
        strSql = strSql & " Order By GuestHistoryID Desc"

        dt = SQLServer.ExecSQLReturnDT(strSql, "NewTable")
        ' A Nothing result and an empty result are both treated as no duplicate.
        If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 Then

            AddNewGuestRow_IsDupsFound = True
            row_New = mdsFroRes.Tables("GuestHistory").NewRow

            ' The copy keeps the stored GuestHistoryID and stored values, so form entries beyond
            ' the matched fields are not used for a duplicate.
            row_New("GuestHistoryID") = dt.Rows(0)("GuestHistoryID")
            row_New("FranchiseMemberCode") = dt.Rows(0)("FranchiseMemberCode")
            row_New("GuestIncentiveCode") = dt.Rows(0)("GuestIncentiveCode")
            row_New("LastName") = dt.Rows(0)("LastName")
            row_New("FirstName") = dt.Rows(0)("FirstName")
            row_New("Addr1") = dt.Rows(0)("Addr1")
            row_New("Addr2") = dt.Rows(0)("Addr2")
            row_New("City") = dt.Rows(0)("City")
            row_New("State") = dt.Rows(0)("State")
            row_New("Zip") = dt.Rows(0)("Zip")
            row_New("AreaCode") = dt.Rows(0)("AreaCode")
            row_New("CountryID") = dt.Rows(0)("CountryID")
            row_New("CountryCode") = dt.Rows(0)("CountryCode")
            row_New("Email") = dt.Rows(0)("Email")
            row_New("Fax") = dt.Rows(0)("Fax")
            row_New("Telephone") = dt.Rows(0)("Telephone")
            row_New("PhoneTypeID1") = dt.Rows(0)("PhoneTypeID1")
            row_New("PhoneTypeID2") = dt.Rows(0)("PhoneTypeID2")
            row_New("PaymentMethodID") = dt.Rows(0)("PaymentMethodID")
            row_New("CLID") = dt.Rows(0)("CLID")
            row_New("TravelAgentID") = dt.Rows(0)("TravelAgentID")
            row_New("MarketSegmentID") = dt.Rows(0)("MarketSegmentID")
            row_New("GuestTypeID") = dt.Rows(0)("GuestTypeID")
            row_New("ReasonForStayID") = dt.Rows(0)("ReasonForStayID")
            row_New("ReferralMethodID") = dt.Rows(0)("ReferralMethodID")
            row_New("SourceCodeID") = dt.Rows(0)("SourceCodeID")
            row_New("GuestTypeID") = dt.Rows(0)("GuestTypeID")
            row_New("DriverLicense") = dt.Rows(0)("DriverLicense")
            row_New("DriverLicenseState") = dt.Rows(0)("DriverLicenseState")
            row_New("GCCITier") = dt.Rows(0)("GCCITier")
            row_New("GroupHistory") = dt.Rows(0)("GroupHistory")
            mdsFroRes.Tables("GuestHistory").Rows.Add(row_New)
        Else
            AddNewGuestRow_IsDupsFound = False
            ' AddNewGuestRow may throw on invalid input. The exception passes through this
            ' function to AddNewGuest's handler.
            AddNewGuestRow()
        End If

        Return AddNewGuestRow_IsDupsFound

    End Function
End Class
