' Fills the reservation form's rate fields and its drop-down lists, with all string comparisons in
' this file case-insensitive because of Option Compare Text. UpdateRateInfo reads the current
' reservation's rate row into mdt and shows the rate, discounted rate, weekend rates, totals and
' balance according to the selected rate type and miResStatus. The two discount reload methods
' rebuild one discount list each, with a blank first entry and the reservation's own discount code
' second. LoadCombo rebuilds every lookup list into the form's array fields and binds them to
' their combos, most only on first load, then sets bLoaded. UpdateRateInfo reads cboRateType,
' which LoadCombo binds, so that combo's current selection decides which branch runs.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form


#Region "Declare ArrayLists"
    'for caching the values
#End Region

    ''' <summary>
    ''' Shows the rate figures for the reservation in modMain.gResID, using only the first row of
    ''' the table returned by Reservation.GetResRates.
    ''' </summary>
    Public Sub UpdateRateInfo()
        Try
            ' Re-enabled first so it stays on for daily rates and after every early exit; only the
            ' week and month branches switch it off.
            cmdRate.Enabled = True

            ' An ID of 0 means no reservation is loaded, so all fields keep whatever they showed
            ' before.
            If (modMain.gResID = 0) Then Exit Sub
            mdt = Reservation.GetResRates(modMain.gResID)
            If mdt Is Nothing Then Exit Sub
            ' Runs before cboRateType.SelectedValue is read in the Select below.
            SetpUpRateType()

            With mdt
                If .Rows.Count <= 0 Then Exit Sub
                With .Rows(0)
                    ' Weekend fields are zeroed up front so the week and month branches, which
                    ' never set them, show a zero amount instead of a previous reservation's
                    ' values.
                    txtRateWknd.Text = Format(0D, "C")
                    txtActualWknd.Text = Format(0D, "C")

                    ' If nothing is selected, SelectedValue is Nothing and CInt gives 0, which
                    ' falls into Case Else and is shown as a daily rate.
                    Select Case CInt(cboRateType.SelectedValue)
                        Case 2 'Week
                            cmdRate.Enabled = False
                            txtRate.Text = Format(.Item("WeekRate"), "C")
                            ' A fixed discount amount takes precedence over a percentage; a null
                            ' or zero value in either column counts as no discount.
                            If Not IsDBNull(.Item("DiscountAmt")) _
                               AndAlso CDec(.Item("DiscountAmt")) <> 0 Then
                                txtActual.Text = Format(.Item("WeekRate") - .Item("DiscountAmt"), "C")
                            ElseIf Not IsDBNull(.Item("DiscountPercentage")) _
                                AndAlso CDec(.Item("DiscountPercentage")) <> 0 Then
                                ' Percentage discount example: WeekRate 700 and DiscountPercentage
                                ' 10 give 700 - (700 * 10 / 100) = 630, shown in the current
                                ' culture's currency format.
                                txtActual.Text = Format(.Item("WeekRate") - ((.Item("WeekRate") * .Item("DiscountPercentage")) / 100), "C")
                            Else
                                txtActual.Text = Format(.Item("WeekRate"), "C")
                            End If
                        ' Same discount precedence as the weekly branch, applied to MonthRate.
                        Case 3 'Month
                            cmdRate.Enabled = False
                            txtRate.Text = Format(.Item("MonthRate"), "C")
                            If Not IsDBNull(.Item("DiscountAmt")) _
                               AndAlso CDec(.Item("DiscountAmt")) <> 0 Then
                                txtActual.Text = Format(.Item("MonthRate") - .Item("DiscountAmt"), "C")
                            ElseIf Not IsDBNull(.Item("DiscountPercentage")) _
                                AndAlso CDec(.Item("DiscountPercentage")) <> 0 Then
                                txtActual.Text = Format(.Item("MonthRate") - ((.Item("MonthRate") * .Item("DiscountPercentage")) / 100), "C")
                            Else
                                txtActual.Text = Format(.Item("MonthRate"), "C")
                            End If
                        ' Daily and any other rate type: the discounted figure is not computed
                        ' here but taken from the stored ActualRate column.
                        Case Else
                            txtRate.Text = Format(.Item("DayRate"), "C")

                            txtActual.Text = Format(.Item("ActualRate"), "C")

                            ' Only a positive weekend rate is shown; zero or negative values
                            ' display as a zero amount.
                            If .Item("WeekendRate") > 0 Then
                                txtRateWknd.Text = Format(.Item("WeekendRate"), "C")
                            Else
                                txtRateWknd.Text = Format(0D, "C")
                            End If

                            If .Item("ActualWkndRate") > 0 Then
                                txtActualWknd.Text = Format(.Item("ActualWkndRate"), "C")
                            Else
                                txtActualWknd.Text = Format(0D, "C")
                            End If
                    End Select

                    ' The override rate is filled only for rate type 1; for other types
                    ' txtOverRide keeps its earlier text.
                    If cboRateType.SelectedValue = 1 Then 'Daily
                        txtOverRide.Text = Format(.Item("OverRideRate"), "C")
                    End If

                    txtTotals.Text = Format(.Item("Total"), "C")

                    txtDeposit.Text = Format(.Item("Deposit"), "C")
                    txtActvCharge.Text = Format(.Item("TotalActvCharge"), "C")
                    txtBalance.Text = Format(.Item("Balance"), "C")

                    ' A PackageID of 0 means no package; SelectedIndex -1 leaves the package combo
                    ' with no selection.
                    If .Item("PackageID") <> 0 Then
                        cboPkg.SelectedValue = .Item("PackageID")
                    Else
                        cboPkg.SelectedIndex = -1
                    End If

                    ' When miResStatus is 1 the balance shows CashierTotal instead of Balance, and
                    ' the totals and deposit fields are hidden. Both branches set every visibility
                    ' flag, so a layout from a previously shown reservation does not carry over.
                    If miResStatus = 1 Then
                        txtBalance.Text = Format(.Item("CashierTotal"), "C")
                        lblBalance.Text = m_sMsg_7_Balance
                        lblTotals.Visible = False
                        txtTotals.Visible = False
                        lblDeposit.Visible = False
                        txtDeposit.Visible = False
                    Else
                        lblBalance.Text = m_sMsg_12_EstP_Balance
                        lblTotals.Visible = True
                        txtTotals.Visible = True
                        lblDeposit.Visible = True
                        txtDeposit.Visible = True
                    End If
                End With
            End With

        Catch ex As Exception
            ' Any failure, such as a missing column or an unconvertible value, is only shown to
            ' the user; fields already written keep their new values.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the weekday discount list. A blank entry goes at index 0 and the description of
    ''' DiscID at index 1, so the reservation's discount can be listed even if the view does not
    ''' return it. The combo is then reset to the blank entry.
    ''' </summary>
    Private Sub ReloadComboDiscountWkDay(ByVal DiscID As Integer)
        arrDiscount = Nothing
        arrDiscount = Utility.BuildComboArray("vw_VM_genDiscountCodes", "DiscountCode", "DiscountCodeID", , , , , True)

        With cboDCodeWk
            arrDiscount.Insert(0, New ComboArray("", 0))
            arrDiscount.Insert(1, New ComboArray(Reservation.GetDiscountByID(DiscID), DiscID))
            .DataSource = arrDiscount
            .DisplayMember = "Description"
            .ValueMember = "ID"
            .SelectedValue = 0
            ' Removing before adding keeps exactly one KeyDown subscription no matter how often
            ' this runs; removing a handler that was never attached does nothing.
            RemoveHandler .KeyDown, AddressOf Utility.ComboKeyDown
            AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
        End With
    End Sub
    ''' <summary>
    ''' Weekend counterpart of ReloadComboDiscountWkDay, built from the weekend discount view and
    ''' bound to cboDCodeWknd.
    ''' </summary>
    Private Sub ReloadComboDiscountWkend(ByVal DiscID As Integer)
        arrDiscountWknd = Nothing
        arrDiscountWknd = Utility.BuildComboArray("vw_VM_genDiscountWkndCodes", "DiscountCode", "DiscountCodeID", , , , , True)

        With cboDCodeWknd
            arrDiscountWknd.Insert(0, New ComboArray("", 0))
            arrDiscountWknd.Insert(1, New ComboArray(Reservation.GetDiscountByID(DiscID), DiscID))
            .DataSource = arrDiscountWknd
            .DisplayMember = "Description"
            .ValueMember = "ID"
            .SelectedValue = 0
            RemoveHandler .KeyDown, AddressOf Utility.ComboKeyDown
            AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
        End With
    End Sub
    Private Sub LoadCombo()


        ' The state text is saved here and written back after all combos are bound, so the field
        ' ends with the same text it had on entry.
        Dim sState As String = txtState.Text
        Dim iCountry As Integer
        ' If the country combo already shows text, its value is kept; otherwise the property's
        ' Country column is used, with -1 when that column is null.
        If cboCountry.Text <> "" Then
            iCountry = cboCountry.SelectedValue
        Else
            ' This line runs outside the Try, so a failure reading the property info is not
            ' reported by the message box at the end.
            iCountry = CInt(If(Business.Management.GetPropertyInfo().Tables(0).Rows(0)("Country") Is System.Convert.DBNull, -1, Business.Management.GetPropertyInfo().Tables(0).Rows(0)("Country")))
        End If



        Try
            ' Every cached list is dropped and rebuilt below, so each call reads fresh data from
            ' its source.
            arrLanguage = Nothing
            arrPaymentType = Nothing
            arrDiscount = Nothing
            arrDiscountWknd = Nothing
            arrExtra1 = Nothing
            arrExtra2 = Nothing
            arrPackage = Nothing
            arrTravel = Nothing
            arrConfPref = Nothing
            arrPaymentType = Nothing
            arrSource = Nothing
            arrMarket = Nothing
            arrReferral = Nothing
            arrReason = Nothing
            arrCountry = Nothing
            arrStates = Nothing
            arrRoomTypes = Nothing
            arrRooms = Nothing
            arrRateType = Nothing
            arrGuestType = Nothing
            arrCustomLetter = Nothing

            arrDiscount = Utility.BuildComboArray("vw_VM_genDiscountCodes", "DiscountCode", "DiscountCodeID", , , , , True)
            arrDiscountWknd = Utility.BuildComboArray("vw_VM_genDiscountWkndCodes", "DiscountCode", "DiscountCodeID", , , , , True)
            ' The two extras combos get separate lists. Binding two combos to the same list makes
            ' them share one binding position, so choosing in one would change the other.
            arrExtra1 = Utility.BuildComboArray("vw_VM_genExtras", "Description", "AcctCodeID", "AcctCode", , , , True)
            arrExtra2 = Utility.BuildComboArray("vw_VM_genExtras", "Description", "AcctCodeID", "AcctCode", , , , True)
            arrPackage = Utility.BuildComboArray("Package", "PackageCode", "PackageID", , , , , False)
            BuildArrayForTA()

            arrConfPref = Utility.BuildComboArray("ConfirmationPref", "Description", "ConPrefID", , , , , True)
            arrCustomLetter = Utility.BuildComboArray("vw_VM_ConfLetter", "Description", "FormTextID", , , , , True)
            arrPaymentType = Utility.BuildComboArray("vw_VM_genPaymentTypes", "Description", "AcctPostingTypeID", , , "Not AcctPostingTypeID In (18,19)", , True).TranslatedComboArrayList()
            arrSource = Utility.BuildComboArray("vw_VM_GenSalesSource", "CompanyName", "SourceCodeID", , , "SourceActive=1", , False)
            arrMarket = Utility.BuildComboArray("vw_VM_GenSalesMarketSeg", "MarketSegment", "MarketSegID", , , , , True)
            arrReferral = Utility.BuildComboArray("vw_VM_GenSalesReferral", "ReferralCode", "ReferralCodeID", , , , , True)
            arrReason = Utility.BuildComboArray("vw_VM_GenSalesReason", "ReasonCode", "ReasonCodeID", , , , , True)
            arrCountry = Utility.BuildComboArray("Country", "CountryName", "CountryID", , , , , True)
            arrStates = Utility.BuildComboArray("vw_VM_GenStates", "State", , , , , , True)
            arrRoomTypes = Utility.BuildComboArray("vw_VM_GenRoomTypes", "RoomType", "RoomTypeID", , , , "Active DESC, Priority, RoomType", True)
            arrRooms = Utility.BuildComboArray("vw_VM_GenRooms", "RoomNumber", "RoomID", , , , "*Free*", True)
            arrRateType = Utility.BuildComboArray("RateType", "Description", "RateTypeID", , , , "RateTypeID", True)
            arrGuestType = Utility.BuildComboArray("GuestType", "GuestType", "GuestTypeID", , , , , True).TranslatedComboArrayList()

            '6/22/08 Added combo for custom log arrays
            arrYesNo.Clear()
            ' Yes maps to -1, the numeric value of True in Visual Basic, and No maps to 0.
            arrYesNo.Add(New ComboArray(m_sMsg_2_No, 0))
            arrYesNo.Add(New ComboArray(m_sMsg_3_Yes, -1))

            'Language
            arrLanguage = Utility.BuildComboArray("LanguagePreference", "LanguageDescription", "LanguagePrefID", , , , , True)
            ' Built twice for the same reason as the extras lists: each phone type combo needs its
            ' own list to keep an independent selection.
            arrPhoneType1 = Utility.BuildComboArray("PhoneType", "PhoneTypeDesc", "PhoneTypeID", , , , "PhoneTypeID", True)
            arrPhoneType2 = Utility.BuildComboArray("PhoneType", "PhoneTypeDesc", "PhoneTypeID", , , , "PhoneTypeID", True)

            ' Unlike most combos below, the confirmation letter list is rebound on every call, so
            ' its selection resets to the blank entry each time.
            With cboCustomConfLetter
                arrCustomLetter.Insert(0, New ComboArray("", 0))
                .DataSource = arrCustomLetter
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
                RemoveHandler .KeyDown, AddressOf Utility.ComboKeyDown
                AddHandler .KeyDown,
                    AddressOf Utility.ComboKeyDown
            End With

            ' This guard binds the combo only while it is still empty. On later calls the newly
            ' built list is not bound, and the combo keeps its earlier list and selection. Because
            ' AddHandler sits inside the guard, the key handler is attached only once.
            If cboPmtMethod.Items.Count = 0 Then
                With cboPmtMethod
                    ' No blank entry is inserted into the payment type list.
                    .DataSource = arrPaymentType
                    .DisplayMember = "Description"
                    .ValueMember = "ID"
                    .SelectedValue = 0
                    AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
                End With
            End If

            ' Both discount combos are rebound every call, so their selection always returns to
            ' the blank entry; the reload methods above rebuild them individually.
            With cboDCodeWk
                arrDiscount.Insert(0, New ComboArray("", 0))
                .DataSource = arrDiscount
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
                RemoveHandler .KeyDown, AddressOf Utility.ComboKeyDown
                AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
            End With
            With cboDCodeWknd
                arrDiscountWknd.Insert(0, New ComboArray("", 0))
                .DataSource = arrDiscountWknd
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
                RemoveHandler .KeyDown, AddressOf Utility.ComboKeyDown
                AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
            End With

            If cboExtra1.Items.Count = 0 Then
                With cboExtra1
                    arrExtra1.Insert(0, New ComboArray("", 0))
                    .DataSource = arrExtra1
                    .DisplayMember = "Description"
                    .ValueMember = "ID"
                    .SelectedValue = 0
                    AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
                End With
            End If

            If cboExtra2.Items.Count = 0 Then
                With cboExtra2
                    arrExtra2.Insert(0, New ComboArray("", 0))
                    .DataSource = arrExtra2
                    .DisplayMember = "Description"
                    .ValueMember = "ID"
                    .SelectedValue = 0
                    AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
                End With
            End If

            ' SelectedIndex -1 leaves no rate type chosen, so UpdateRateInfo treats the
            ' reservation as daily until a type is picked.
            If cboRateType.Items.Count = 0 Then
                With cboRateType
                    arrRateType.Insert(0, New ComboArray("", 0))
                    .DataSource = arrRateType
                    .DisplayMember = "Description"
                    .ValueMember = "ID"
                    .SelectedIndex = -1
                    AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
                End With
            End If

            If cboRoomType.Items.Count = 0 Then
                With cboRoomType
                    arrRoomTypes.Insert(0, New ComboArray("", 0))
                    .DataSource = arrRoomTypes
                    .DisplayMember = "Description"
                    .ValueMember = "ID"
                    .SelectedIndex = -1
                    AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
                End With
            End If

            If cboRoomCheckedIn.Items.Count = 0 Then
                With cboRoomCheckedIn
                    arrRooms.Insert(0, New ComboArray("", 0))
                    .DataSource = arrRooms
                    .DisplayMember = "Description"
                    .ValueMember = "ID"
                    .SelectedIndex = -1
                    AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
                End With
            End If

            'confirmation
            If cboConf.Items.Count = 0 Then
                With cboConf
                    arrConfPref.Insert(0, New ComboArray("", 0))
                    .DataSource = arrConfPref
                    .ValueMember = "ID"
                    .DisplayMember = "Description"
                    .SelectedIndex = -1
                    AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
                End With
            End If

            If cboRatePrivate.Items.Count = 0 Then
                With cboRatePrivate
                    ' arrYesNo is cleared and refilled above rather than replaced, so this binding
                    ' keeps pointing at the same list object across calls.
                    .DataSource = arrYesNo
                    .ValueMember = "ID"
                    .DisplayMember = "Description"
                    .SelectedValue = 0
                    AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
                End With
            End If

            If cboProfile.Items.Count = 0 Then
                With cboProfile
                    arrGuestType.Insert(0, New ComboArray("", 0))
                    .DataSource = arrGuestType
                    .ValueMember = "ID"
                    .DisplayMember = "Description"
                    .SelectedIndex = -1
                    AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
                End With
            End If

            If cboPkg.Items.Count = 0 Then
                With cboPkg
                    arrPackage.Insert(0, New ComboArray("", 0))
                    .DataSource = arrPackage
                    .ValueMember = "ID"
                    .DisplayMember = "Description"
                    .SelectedIndex = -1
                    AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
                End With
            End If

            If cboMarket.Items.Count = 0 Then
                With cboMarket
                    arrMarket.Insert(0, New ComboArray("", 0))
                    .DataSource = arrMarket
                    .ValueMember = "ID"
                    .DisplayMember = "Description"
                    .SelectedValue = 0
                    AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
                End With
            End If

            'sales
            With cboSource
                ' The data source must be cleared before Items.Clear, because Windows Forms does
                ' not allow changing Items while a DataSource is set. Resetting it also lets the
                ' combo pick up the newly built list on every call.
                arrSource.Insert(0, New ComboArray("", 0))
                .DataSource = Nothing
                .Items.Clear()
                .DataSource = arrSource
                .ValueMember = "ID"
                .DisplayMember = "Description"
                .SelectedValue = 0
                RemoveHandler .KeyDown, AddressOf Utility.ComboKeyDown
                AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
            End With

            If cboReason.Items.Count = 0 Then
                With cboReason
                    arrReason.Insert(0, New ComboArray("", 0))
                    .DataSource = arrReason
                    .ValueMember = "ID"
                    .DisplayMember = "Description"
                    .SelectedValue = 0
                    AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
                End With
            End If

            'sales
            If cboReferral.Items.Count = 0 Then
                With cboReferral
                    arrReferral.Insert(0, New ComboArray("", 0))
                    .DataSource = arrReferral
                    .ValueMember = "ID"
                    .DisplayMember = "Description"
                    .SelectedValue = 0
                    AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
                End With
            End If

            If cboCountry.Items.Count = 0 Then
                With cboCountry
                    arrCountry.Insert(0, New ComboArray("", 0))
                    .DataSource = arrCountry
                    .ValueMember = "ID"
                    .DisplayMember = "Description"
                    ' On first binding, the combo selects the country worked out at the start of
                    ' this method.
                    .SelectedValue = iCountry
                    AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
                End With
            End If

            With cboIATA
                ' The first travel agent entry holds a prompt text and the ID 0 instead of a
                ' blank. Like cboSource, this combo is unbound and rebound on every call.
                arrTravel.Insert(0, New ComboArray(m_sMsg_13_Look_up_IATA3 & " ", 0))
                .DataSource = Nothing
                .Items.Clear()
                .DataSource = arrTravel
                .ValueMember = "ID"
                .DisplayMember = "Description"
                RemoveHandler .KeyDown, AddressOf Utility.ComboKeyDown
                AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
            End With
            ' Restores the state text saved at the start.
            txtState.Text = sState

            'language pref
            If cboLanguage.Items.Count = 0 Then
                With cboLanguage
                    arrLanguage.Insert(0, New ComboArray("", 0))
                    .DataSource = arrLanguage
                    .DisplayMember = "Description"
                    .ValueMember = "ID"
                    .SelectedValue = 0
                    AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
                End With
            End If
            'phone type
            If cboPhoneType1.Items.Count = 0 Then
                With cboPhoneType1
                    ' The phone type lists get no blank entry, unlike most other combos.
                    .DataSource = arrPhoneType1
                    .DisplayMember = "Description"
                    .ValueMember = "ID"
                    .SelectedValue = 0
                    AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
                End With
            End If
            If cboPhoneType2.Items.Count = 0 Then
                With cboPhoneType2
                    .DataSource = arrPhoneType2
                    .DisplayMember = "Description"
                    .ValueMember = "ID"
                    .SelectedValue = 0
                    AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
                End With
            End If

            ' Set only when every step above succeeds; after an exception bLoaded keeps its
            ' previous value.
            bLoaded = True
        Catch ex As Exception
            ' Load failures are reported together with a message naming this method; combos bound
            ' before the failure stay bound.
            MsgBox(ex.Message & ", " & m_sMsg_9_LoadCombo)
        End Try
    End Sub

End Class
