' Detects whether an already-interfaced reservation has changed since a snapshot held in the mWI_*
' fields, sends a WindSurfer update when it has, and holds the front-desk reservation form's field
' handlers: address country defaulting, phone and fax auto-formatting, and dialogs for source,
' city ledger, airport and car or driver licence details. CheckForWI_Change reads the shared
' dataset mdsFroRes together with gResID and gResGroupID, and calls StoreForWI_Change only after
' an update has been sent. Option Compare Text makes every string comparison with = or <> in this
' file case-insensitive, so a change in letter case alone is never seen as a change.
Option Compare Text

Imports ElectronicLocks.Common
Imports IdParser

Imports BelroVan.Data
Imports BelroVan.Business

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form

#Region "Public and Friend Variable Declarations"

#End Region

#Region "Private Variable Declarations"

#End Region

#Region "Methods"

    ''' <summary>
    ''' Compares the current reservation, guest, payment, rate, promo and special-request data
    ''' against the mWI_* snapshot. It stops at the first difference by jumping to ExitForWI_Check,
    ''' so later checks are skipped once a change is found. It expects row 0 in both the Reservation
    ''' and GuestHistory tables.
    ''' </summary>
    Private Sub CheckForWI_Change()

        Dim bWI_Change As Boolean = False

        ' The check runs only for a saved, non-canceled reservation whose snapshot has a guest
        ' history ID. A zero mWI_GuestHistoryID skips every comparison and leaves bWI_Change
        ' False, so no update is sent.
        If Not mbNewRes AndAlso miResStatus <> ReservationStatus.Canceled AndAlso mWI_GuestHistoryID <> 0 Then
            Try
                If mWI_RoomTypeID <> cboRoomType.SelectedValue Then
                    bWI_Change = True
                    GoTo ExitForWI_Check
                End If
                With mdsFroRes.Tables("Reservation").Rows(0)
                    If mWI_ArrivalDate <> CType(.Item("ArrivalDate"), Date) OrElse mWI_DepartureDate <> CType(.Item("DepartureDate"), Date) Then
                        bWI_Change = True
                        GoTo ExitForWI_Check
                    End If
                    If mWI_NumAdults <> CInt(.Item("Adults")) OrElse mWI_NumRooms <> CInt(.Item("NoRoomResvd")) Then
                        bWI_Change = True
                        GoTo ExitForWI_Check
                    End If
                    ' A null Comments column is not compared at all. Kids, TravelAgentID and
                    ' SourceCodeID below instead treat null as 0, so a null there flags a change
                    ' whenever the snapshot holds a non-zero value.
                    If Not IsDBNull(.Item("Comments")) Then
                        If mWI_Comments <> CType(.Item("Comments"), String) Then
                            bWI_Change = True
                            GoTo ExitForWI_Check
                        End If
                    End If
                    If Not IsDBNull(.Item("Kids")) Then
                        If mWI_NumKids <> CInt(.Item("Kids")) Then
                            bWI_Change = True
                            GoTo ExitForWI_Check
                        End If
                    Else
                        If mWI_NumKids <> 0 Then
                            bWI_Change = True
                            GoTo ExitForWI_Check
                        End If
                    End If
                    If Not IsDBNull(.Item("TravelAgentID")) Then
                        If mWI_TravelAgentID <> CInt(.Item("TravelAgentID")) Then
                            bWI_Change = True
                            GoTo ExitForWI_Check
                        End If
                    Else
                        If mWI_TravelAgentID <> 0 Then
                            bWI_Change = True
                            GoTo ExitForWI_Check
                        End If
                    End If
                    If Not IsDBNull(.Item("SourceCodeID")) Then
                        If mWI_SourceCodeID <> CInt(.Item("SourceCodeID")) Then
                            bWI_Change = True
                            GoTo ExitForWI_Check
                        End If
                    Else
                        If mWI_SourceCodeID <> 0 Then
                            bWI_Change = True
                            GoTo ExitForWI_Check
                        End If
                    End If
                End With
                With mdsFroRes.Tables("GuestHistory").Rows(0)
                    If mWI_GuestHistoryID <> CInt(.Item("GuestHistoryID")) OrElse mWI_GuestLName <> CType(.Item("LastName"), String) OrElse mWI_GuestFName <> CType(.Item("FirstName"), String) Then
                        bWI_Change = True
                        GoTo ExitForWI_Check
                    End If
                    ' The stored franchise code is compared only after Utility.OnlyNumeric has
                    ' processed it, so the snapshot must hold the value in that same form. A null
                    ' code matches only an empty snapshot.
                    If Not IsDBNull(.Item("FranchiseMemberCode")) Then
                        If mWI_FranchiseMemberCode <> Utility.OnlyNumeric(CType(.Item("FranchiseMemberCode") & "", String)) Then
                            bWI_Change = True
                            GoTo ExitForWI_Check
                        End If
                    Else
                        If mWI_FranchiseMemberCode <> "" Then
                            bWI_Change = True
                            GoTo ExitForWI_Check
                        End If
                    End If
                    ' Appending "" turns a DBNull email into an empty string, so a null email
                    ' matches an empty snapshot instead of throwing.
                    If mWI_GuestEMail <> CType(.Item("Email") & "", String) Then
                        bWI_Change = True
                        GoTo ExitForWI_Check
                    End If
                End With
                ' Payment is compared only when a sub-folio row exists. Card number and expiry are
                ' compared only when the snapshot's payment method is CC and a CCAuth row is
                ' present.
                If mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 Then
                    With mdsFroRes.Tables("ReservationSubFolio").Rows(0)
                        If mWI_PaymentMethodID <> CInt(.Item("PaymentMethodID")) Then
                            bWI_Change = True
                            GoTo ExitForWI_Check
                        End If
                        If mWI_PaymentMethodID = PaymentMethodType.CC Then
                            If mdsFroRes.Tables("CCAuth").Rows.Count > 0 Then
                                If mWI_CCNum <> CType(mdsFroRes.Tables("CCAuth").Rows(0).Item("CCNum"), String) OrElse mWI_ExpDate <> CType(mdsFroRes.Tables("CCAuth").Rows(0).Item("ExpDate"), String) Then
                                    bWI_Change = True
                                    GoTo ExitForWI_Check
                                End If
                            End If
                        End If
                    End With
                End If
                ' Each current rate tier is matched by TierDate to a snapshot row in
                ' mWI_RoomRates, and the two effective rates are compared. Only the current tiers
                ' drive the loop, so a current tier date with no snapshot row counts as a change.
                Dim dsRates As DataSet = Reservation.GetRateDetails(gResID, 1)
                If dsRates IsNot Nothing AndAlso dsRates.Tables.Count > 0 AndAlso dsRates.Tables("ResRateTier").Rows.Count > 0 Then
                    Dim nCurrentRate As Decimal
                    Dim nWIRateAmount As Decimal
                    Dim rNewRow As DataRow
                    Dim rNewRates() As DataRow
                    For Each rNewRow In dsRates.Tables("ResRateTier").Rows
                        ' The date is wrapped in # so DataTable.Select reads it as a date literal
                        ' and not as a string.
                        rNewRates = mWI_RoomRates.Select("TierDate = #" & Globals.VM_Date.ToSql(CType(rNewRow.Item("TierDate"), Date)) & "#")
                        If rNewRates.Length > 0 Then
                            ' The effective rate is the override when it is non-zero. Otherwise it
                            ' is RoomRate less a percentage discount rounded to 2 places, or less
                            ' a fixed DiscountAmount. The percentage wins when both are set, and
                            ' no discount applies without a DiscountCodeID. Example: RoomRate 120
                            ' with DiscountPercentage 15 gives 120 - 18 = 102.00, and with only
                            ' DiscountAmount 10 it gives 110.
                            If Not IsDBNull(rNewRates(0).Item("OverrideRate")) AndAlso CDec(rNewRates(0).Item("OverrideRate")) <> 0 Then
                                nWIRateAmount = CDec(rNewRates(0).Item("OverrideRate"))
                            Else
                                nWIRateAmount = CDec(rNewRates(0).Item("RoomRate"))
                                If Not IsDBNull(rNewRates(0).Item("DiscountCodeID")) Then
                                    If Not IsDBNull(rNewRates(0).Item("DiscountPercentage")) AndAlso CDec(rNewRates(0).Item("DiscountPercentage")) <> 0 Then
                                        nWIRateAmount = modUtilities.VM_Round(nWIRateAmount - (nWIRateAmount * (CDec(rNewRates(0).Item("DiscountPercentage")) / 100)), 2)

                                    ElseIf Not IsDBNull(rNewRates(0).Item("DiscountAmount")) AndAlso CDec(rNewRates(0).Item("DiscountAmount")) <> 0 Then
                                        nWIRateAmount = nWIRateAmount - CDec(rNewRates(0).Item("DiscountAmount"))
                                    End If
                                End If
                            End If
                            ' The current tier's effective rate is worked out by the same rules as
                            ' the snapshot's above, so the two values can be compared directly.
                            If Not IsDBNull(rNewRow.Item("OverrideRate")) AndAlso CDec(rNewRow.Item("OverrideRate")) <> 0 Then
                                nCurrentRate = CDec(rNewRow.Item("OverrideRate"))
                            Else
                                nCurrentRate = CDec(rNewRow.Item("RoomRate"))
                                If Not IsDBNull(rNewRow.Item("DiscountCodeID")) Then
                                    If Not IsDBNull(rNewRow.Item("DiscountPercentage")) AndAlso CDec(rNewRow.Item("DiscountPercentage")) <> 0 Then
                                        nCurrentRate = modUtilities.VM_Round(nCurrentRate - (nCurrentRate * (CDec(rNewRow.Item("DiscountPercentage")) / 100)), 2)

                                    ElseIf Not IsDBNull(rNewRow.Item("DiscountAmount")) AndAlso CDec(rNewRow.Item("DiscountAmount")) <> 0 Then
                                        nCurrentRate = nCurrentRate - CDec(rNewRow.Item("DiscountAmount"))
                                    End If
                                End If
                            End If
                            If nCurrentRate <> nWIRateAmount Then
                                bWI_Change = True
                                GoTo ExitForWI_Check
                            End If
                        Else
                            bWI_Change = True
                            GoTo ExitForWI_Check
                        End If
                    Next
                End If
                ' The promo code is compared against the value WindSurfer.GetWIPromoCode returns
                ' for this reservation, not against the form's data.
                If mWI_DiscountCode <> WindSurfer.GetWIPromoCode(gResID) Then
                    bWI_Change = True
                    GoTo ExitForWI_Check
                End If
                ' Only the number of special requests is compared. Editing a request's text
                ' without changing the count is not detected.
                Dim dsRequest As DataSet = Reservation.GetSpecialRequest(gResID, 0)
                If mWI_NumRequests <> dsRequest.Tables("SpecialRequest").Rows.Count Then
                    bWI_Change = True
                End If

            Catch LocalEx As Exception
                Throw LocalEx
            End Try
        End If

' Reached by a GoTo on the first difference, by falling through after every check, or directly
' when the guard at the top skipped the checks.
ExitForWI_Check:

        If bWI_Change Then
            With mdsFroRes.Tables("Reservation").Rows(0)
                ' Sends the old arrival, departure and room type from the snapshot, and the new
                ' ones from Reservation row 0 and the room-type combo, along with the central
                ' confirmation number and the interface licence flag.
                Reservation.SendWindSurferUpdates(New Reservation.SendWindSurferUpdatesParamModel() With {
                    .ResId = gResID,
                    .GroupId = gResGroupID,
                    .IsLicensedForInterface = Globals.LicenseKey.CRWindSurfer,
                    .CentralConfNumber = mdsFroRes.Tables("Reservation").Rows(0).Item("CentralConfNumber") & "",
                    .NewData = New Reservation.UpdateWindSurferRequestData() With {
                        .ArrivalDate = mdsFroRes.Tables("Reservation").Rows(0).Item("ArrivalDate"),
                        .DepartureDate = mdsFroRes.Tables("Reservation").Rows(0).Item("DepartureDate"),
                        .RoomTypeId = cboRoomType.SelectedValue
                    },
                    .OldData = New Reservation.UpdateWindSurferRequestData() With {
                        .ArrivalDate = mWI_ArrivalDate,
                        .DepartureDate = mWI_DepartureDate,
                        .RoomTypeId = mWI_RoomTypeID
                    }
                    })
            End With
            ' Runs only after an update has been sent.
            StoreForWI_Change()
        End If

    End Sub

    ''' <summary>
    ''' Defaults the country when the state box loses focus, but not while the form is still loading
    ''' (bLoaded) and not when the state is blank.
    ''' </summary>
    Private Sub txtState_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtState.Leave
        If bLoaded AndAlso Trim(Me.txtState.Text) <> "" Then
            ' Country value 31 is set when the zip is 7 characters long and passes the Canadian
            ' zip check, or when the state passes the Canadian state check. Otherwise value 1 is
            ' set only when no country is selected yet, so a country the user picked is kept.
            If txtZip.Text.Length = 7 AndAlso Utility.IsValidCanadianZip(txtZip.Text) Then
                cboCountry.SelectedValue = 31
            ElseIf Utility.IsValidCanadianState(Me.txtState.Text) Then
                cboCountry.SelectedValue = 31
            Else
                If Me.cboCountry.SelectedValue <= 0 Then
                    Me.cboCountry.SelectedValue = 1
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves focus forward in tab order once 3 numeric characters have been typed.
    ''' </summary>
    Private Sub txtCountryCode_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCountryCode.KeyUp
        Dim ctlNext As Control
        If Len(Trim(Me.txtCountryCode.Text)) = 3 AndAlso IsNumeric(Trim(Me.txtCountryCode.Text)) Then
            ctlNext = GetNextControl(Me.txtCountryCode, True)
            If ctlNext.CanFocus Then
                ctlNext.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same auto-advance as the country code, but the length comes from the configured
    ''' iTelephonePart1.
    ''' </summary>
    Private Sub txtAreaCode_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAreaCode.KeyUp
        Dim ctlNext As Control
        If Len(Trim(Me.txtAreaCode.Text)) = Globals.VM_App.iTelephonePart1 AndAlso IsNumeric(Trim(Me.txtAreaCode.Text)) Then
            ctlNext = GetNextControl(Me.txtAreaCode, True)
            If ctlNext.CanFocus Then
                ctlNext.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' After Backspace (8) or Delete (46), if the text is back at exactly iTelephonePart2
    ''' characters, one more character is dropped so the hyphen below is not re-added at once.
    ''' Example with iTelephonePart2 = 3: backspacing "555-" to "555" leaves "55".
    ''' </summary>
    Private Sub txtTelephone_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTelephone.KeyUp
        If e.KeyValue = 8 Or e.KeyValue = 46 Then
            If Len(Trim(Me.txtTelephone.Text)) = Globals.VM_App.iTelephonePart2 Then
                Me.txtTelephone.Text = Strings.Left(Me.txtTelephone.Text, (Len(Me.txtTelephone.Text) - 1))
                Me.txtTelephone.Select(Me.txtTelephone.TextLength, 0)
            End If
        End If
        ' Appends a hyphen once the first iTelephonePart2 characters are numeric, and moves the
        ' caret to the end. Example: typing "555" becomes "555-".
        If Len(Trim(Me.txtTelephone.Text)) = Globals.VM_App.iTelephonePart2 AndAlso IsNumeric(Trim(Me.txtTelephone.Text)) Then
            Me.txtTelephone.Text = Me.txtTelephone.Text & "-"
            Me.txtTelephone.Select(Me.txtTelephone.Text.Length, 0)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the telephone country-code auto-advance for the fax country code.
    ''' </summary>
    Private Sub txtFaxCountry_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFaxCountry.KeyUp
        Dim ctlNext As Control
        If Len(Trim(Me.txtFaxCountry.Text)) = 3 AndAlso IsNumeric(Trim(Me.txtFaxCountry.Text)) Then
            ctlNext = GetNextControl(Me.txtFaxCountry, True)
            If ctlNext.CanFocus Then
                ctlNext.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the area-code auto-advance for the fax area code.
    ''' </summary>
    Private Sub txtFaxArea_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFaxArea.KeyUp
        Dim ctlNext As Control
        If Len(Trim(Me.txtFaxArea.Text)) = Globals.VM_App.iTelephonePart1 AndAlso IsNumeric(Trim(Me.txtFaxArea.Text)) Then
            ctlNext = GetNextControl(Me.txtFaxArea, True)
            If ctlNext.CanFocus Then
                ctlNext.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same deletion and hyphen handling as the telephone box, applied to the fax number.
    ''' </summary>
    Private Sub txtFax_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFax.KeyUp
        If e.KeyValue = 8 Or e.KeyValue = 46 Then
            If Len(Trim(Me.txtFax.Text)) = Globals.VM_App.iTelephonePart2 Then
                Me.txtFax.Text = Strings.Left(Me.txtFax.Text, (Len(Me.txtFax.Text) - 1))
                Me.txtFax.Select(Me.txtFax.TextLength, 0)
            End If
        End If
        If Len(Trim(Me.txtFax.Text)) = Globals.VM_App.iTelephonePart2 AndAlso IsNumeric(Trim(Me.txtFax.Text)) Then
            Me.txtFax.Text = Me.txtFax.Text & "-"
            Me.txtFax.Select(Me.txtFax.Text.Length, 0)
        End If
    End Sub

    Private Sub txtFName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLName.KeyPress, txtFName.KeyPress, txtFolioName.KeyPress
    End Sub

    ''' <summary>
    ''' Opens the source detail view with Save hidden. If the dialog reports a save, the company
    ''' combo is refreshed. When the combo is enabled, it is reselected to the dialog's mintSourceID
    ''' and the selection-committed handler runs again so dependent fields update. When it is
    ''' disabled, the original ID is kept.
    ''' </summary>
    Private Sub btnSource_Click(sender As Object, e As EventArgs) Handles btnSource.Click

        Dim frmResMulti As New frmFroResMulti
        Dim iSourceCodeID As Integer
        With frmResMulti
            ' The ID is captured before the dialog opens because it is needed again for the
            ' refresh when the combo is disabled.
            iSourceCodeID = CInt(Me.cboSource.SelectedValue)
            .SourceCodeID = iSourceCodeID
            .Mode = frmFroResMulti.FormMode.ViewSourceDetail
            .Width = 776
            Me.cboSource.Focus()
            .Text = Me.m_sMsg_View_Company_Profile
            .cmdSave.Visible = False
        End With

        frmResMulti.ShowDialog(Me)
        If frmResMulti.blnSourceSaved Then
            If Me.cboSource.Enabled = True Then
                RefreshCompanyCombo(frmResMulti.mintSourceID)
                cboSource_SelectionChangeCommitted(sender, e)
            Else
                RefreshCompanyCombo(iSourceCodeID)
            End If
        End If
        frmResMulti.Dispose()

    End Sub

    ''' <summary>
    ''' Shows the city ledger profile for miCLID in a modal view and disposes the dialog afterwards.
    ''' </summary>
    Private Sub btnViewCL_Click(sender As Object, e As EventArgs) Handles btnViewCL.Click

        Dim frmResMulti As New frmFroResMulti
        With frmResMulti
            .Mode = frmFroResMulti.FormMode.ViewCL
            .txtCode.Focus()
            .Text = Me.m_sMsg_View_City_Ledger_Account_Profile
            .CityLedgerID = Me.miCLID
        End With
        frmResMulti.ShowDialog(Me)
        frmResMulti.Dispose()
    End Sub

    ''' <summary>
    ''' The result is stored in the shared arrTravel field.
    ''' </summary>
    Private Sub BuildArrayForTA()
        'Creates array of values for Travel Agents listed in screen
        arrTravel = Utility.BuildComboArray("TravelAgent", _
                                      "AgencyName", _
                                      "TravelAgentID", _
                                      "IATA", "", "", "", True)
    End Sub

    Private Sub ShowAirportBtn()
        'Only show airport for - Advanced Deposit and Regular folios
        If Not mdsFroRes Is Nothing AndAlso mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 Then
            ' The sub-folio type is taken from the first sub-folio row only. When the dataset or
            ' its rows are missing, the button's visibility is left unchanged.
            Dim eCurrent As SubFolioType = mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID")
            Select Case eCurrent
                Case SubFolioType.AdvancedDeposit, SubFolioType.Regular
                    Me.pbAirport.Visible = True
                Case Else
                    Me.pbAirport.Visible = False
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Shows the event-group button when the group's allocation period contains calendar events for
    ''' this group. It has no effect when there is no group.
    ''' </summary>
    Private Sub ShowbtnEventGroup()

        Dim dtEventDates As DataTable = New DataTable()

        If gResGroupID = 0 Then
            Exit Sub

        Else

            ' The group's arrival and departure are read from the first GroupAllocation row, which
            ' must exist when gResGroupID is non-zero.
            mdArrivalDate = CDate(mdsFroGro.Tables("GroupAllocation").Rows(0).Item("ArrivalDate"))
            mdDepartureDate = CDate(mdsFroGro.Tables("GroupAllocation").Rows(0).Item("DepartureDate"))

            dtEventDates = Globals.Tables.EventCalendarInf("WHERE Eventdate >= '" & Globals.VM_Date.ToSql(mdArrivalDate) & "' AND " _
                                                & " Eventdate <= '" & Globals.VM_Date.ToSql(mdDepartureDate) & "' AND " _
                                                & " GroupID = " & gResGroupID)

            If Not dtEventDates Is Nothing AndAlso dtEventDates.Rows.Count > 0 Then
                ' Keeps the group's original arrival in mdArrivalDate_Switch before mdArrivalDate
                ' is replaced with the first returned event date.
                mdArrivalDate_Switch = mdArrivalDate
                mdArrivalDate = CDate(dtEventDates.Rows(0).Item("Eventdate"))
                btnEventGroup.Visible = True
            Else
                btnEventGroup.Visible = False
            End If


        End If


    End Sub

    ''' <summary>
    ''' Works only on a saved reservation with a folio number. The guest name is shown as "LAST,
    ''' FIRST" in upper case.
    ''' </summary>
    Private Sub pbAirport_Click(sender As Object, e As EventArgs) Handles pbAirport.Click
        If gResID <> 0 AndAlso gFolioNumber IsNot Nothing Then
            Dim dlg As New frmFroResAirport
            With dlg
                .txtGuestName.Text = UCase(Me.txtLName.Text + ", " + Me.txtFName.Text)
                .txtConfID.Text = Me.txtResID.Text
                ' The sub-folio ID comes from the first ReservationSubFolio row, which must exist.
                .ResSubFolioID = CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("ResSubFolioID"))
                .ArrivalDate = CDate(mdsFroRes.Tables("Reservation").Rows(0).Item("ArrivalDate"))
                .DepartureDate = CDate(mdsFroRes.Tables("Reservation").Rows(0).Item("DepartureDate"))
                .ShowDialog(Me)
                .Dispose()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Edits car and driver licence details for a saved reservation with a folio number. The fields
    ''' are copied back only when the dialog returns OK.
    ''' </summary>
    Private Sub pbDriverLicense_Click(sender As Object, e As EventArgs) Handles pbDriverLicense.Click
        If gResID <> 0 AndAlso gFolioNumber IsNot Nothing Then
            Dim dlg As New frmFroResCheckIn(False)
            With dlg
                .Mode = frmFroResCheckIn.FormMode.CarLicense
                .Text = m_sMsg_Car_and_Driver_License_Info
                .txtCarModel.Text = mstrCarMake
                .txtCarYear.Text = mstrCarYear
                .txtCarLicense.Text = mstrCarLicense
                .txtCarLicState.Text = mstrCarState
                ' The licence is stored encrypted and decrypted only for display in the dialog.
                .txtDriverLicense.Text = Globals.Crypto2011.DecryptData(mstrDriverLicense)
                .txtDriverLicState.Text = mstrDriverLicenseState
                .txtCarModel.Focus()
                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    mstrCarMake = .txtCarModel.Text
                    mstrCarYear = .txtCarYear.Text
                    mstrCarLicense = .txtCarLicense.Text
                    mstrCarState = .txtCarLicState.Text
                    ' The licence is re-encrypted only when at least 4 characters were entered.
                    ' Shorter or cleared input leaves the stored encrypted value unchanged.
                    If .txtDriverLicense.Text.Length >= 4 Then
                        mstrDriverLicense = Globals.Crypto2011.EncryptData(.txtDriverLicense.Text)
                    End If
                    mstrDriverLicenseState = .txtDriverLicState.Text
                End If
                .Dispose()
            End With
        End If
    End Sub

#End Region

End Class
