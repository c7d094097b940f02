' Supports the reservation form with lookups and change snapshots. It fills the package and
' travel-agent combos, looks up addresses by postal code and guests by ID when those fields are
' left, runs deposit refunds, and switches the history view. Most handlers read from and write to
' the first row of tables in mdsFroRes, keyed by gResID. StoreForTW_Change and StoreForWI_Change
' copy that loaded reservation and the current combo choices into mTW_ and mWI_ fields, so their
' snapshot reflects only what is loaded when they are called. Option Compare Text makes every
' string comparison here case-insensitive.
Option Compare Text

Imports ElectronicLocks.Common
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports System.Web
Imports FluentValidation
Imports BelroVan.Controls
Imports BelroVan.Business
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services
Imports BelroVan.Container

Partial Public Class frmFroRes
    Inherits Form

#Region "Webinterface Stuff"
    'These are in PMS, since the changes are sent from the PMS form and we need to repeat the process

    Private mWI_GroupID As Integer
#End Region

#Region "Load combo 4 Room Type"

    Private Sub LoadPackageCbo()
        ' Unbinding first means the rebinding below replaces the old list rather than mixing with
        ' it.
        cboPkg.DataSource = Nothing

        ' The package list is filtered only when both dates are present and parse as dates;
        ' otherwise every package is requested.
        If txtArrival.Text <> "" AndAlso IsDate(txtArrival.Text) AndAlso txtDeparture.Text <> "" AndAlso IsDate(txtDeparture.Text) Then
            ' Math.Abs makes reversed dates give the same count. For example, arrival on the 1st
            ' and departure on the 4th gives Days = 3, so the filter becomes NumberOfDays<=3.
            Dim Days As Integer = CInt(Math.Abs(DateDiff(DateInterval.Day, CDate(txtArrival.Text), CDate(txtDeparture.Text))))
            arrPackage = Utility.BuildComboArray("Package", "PackageCode", "PackageID",,, "NumberOfDays<=" & Days,, True)
        Else
            arrPackage = Utility.BuildComboArray("Package", "PackageCode", "PackageID",,,,, True)
        End If

        With cboPkg
            ' The blank entry with ID 0 at index 0 lets the user clear the package. SelectedIndex
            ' -1 below leaves nothing chosen after each reload.
            arrPackage.Insert(0, New ComboArray("", 0))
            .DataSource = arrPackage
            .ValueMember = "ID"
            .DisplayMember = "Description"
            .SelectedIndex = -1

            ' Removing the handler before adding it keeps exactly one KeyDown handler attached,
            ' however many times the combo is reloaded.
            RemoveHandler .KeyDown, AddressOf Utility.ComboKeyDown
            AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
        End With
    End Sub


    ''' <summary>
    ''' Returns the Description of the first ComboArray in the list whose ID matches. It returns an
    ''' empty string when nothing matches, when the list is empty, or when the scan fails, in which
    ''' case the error is shown in a message box.
    ''' </summary>
    Private Function GetArrayDescription(ByVal arrSearch As ArrayList, ByVal iSearchID As Integer) As String

        Dim tempCombo As ComboArray
        Dim sTemp As String = ""

        Try
            For Each tempCombo In arrSearch
                If tempCombo.ID = iSearchID Then
                    sTemp = tempCombo.Description
                    Exit For
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return sTemp

    End Function


    Private Sub btnPackages_Click(sender As Object, e As EventArgs) Handles btnPackages.Click
        Dim chkin As frmFroResCheckIn
        Try
            ' The package dialog works against a saved reservation, so nothing happens until
            ' gResID is at least 1.
            If gResID < 1 Then Exit Sub
            chkin = New frmFroResCheckIn(False)
            chkin.Mode = frmFroResCheckIn.FormMode.MultiPkgRes
            chkin.Width = 400
            chkin.Text = m_sMsg_Add_Multiple_Packages
            chkin.ShowDialog(Me)
            ' Rates are refreshed after the dialog closes, whatever result it returned.
            UpdateRateInfo()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboRoomType_DropDown(sender As Object, e As EventArgs) Handles cboRoomType.DropDown
        ' The index from before the list opens is kept in miRoomTypeIndex, and the combo is only
        ' loaded on first use, when it is still empty.
        miRoomTypeIndex = cboRoomType.SelectedIndex
        If (cboRoomType.Items.Count = 0) Then
            Call LoadCombo()
        End If
    End Sub


    Public Sub UpdateResStatusChange(ByVal iResStatusID As Integer)

        ' The status is written to both the Reservation and ReservationSubFolio rows so the two
        ' agree before the whole dataset is saved. UpdateResStatus runs only after the save.
        mdsFroRes.Tables("Reservation").Rows(0)("ResStatusID") = iResStatusID
        mdsFroRes.Tables("ReservationSubFolio").Rows(0)("ResStatusID") = iResStatusID

        Reservation.UpdateReservation(mdsFroRes)
        UpdateResStatus()

    End Sub

#End Region

#Region "Travel Agent & GuestList"

    Private Sub btnTA_Click(sender As Object, e As EventArgs) Handles btnTA.Click

        Dim iCodeIndex As Integer = 0
        Dim TravelAgents As frmFroResMulti = New frmFroResMulti()

        TravelAgents.Mode = frmFroResMulti.FormMode.TAList
        ' Focus is requested before the dialog is shown. The dialog opens with its cancel button
        ' on top and no control box, so it can only be left through its own buttons.
        TravelAgents.txtCode.Focus()

        With TravelAgents
            .cmdCancel.BringToFront()
            .Text = m_sMsg_View_Travel_Agent
            .ControlBox = False 'Disable
        End With

        ' Passing the current agent lets the dialog start on it; 0 means no agent, so nothing is
        ' passed.
        If cboIATA.SelectedValue > 0 Then
            TravelAgents.TravelAgentID = cboIATA.SelectedValue
        End If

        ' The current agent is kept so it can be restored if the combo is disabled, because
        ' rebinding below clears the selection.
        iCodeIndex = cboIATA.SelectedValue
        If TravelAgents.ShowDialog(Me) = DialogResult.OK Then
            ' Clearing arrTravel before BuildArrayForTA makes the list rebuild from scratch and
            ' pick up agents added or edited in the dialog.
            arrTravel = Nothing
            BuildArrayForTA()

            With cboIATA
                ' The lookup entry gets ID 0. Choosing it triggers the guest-list search in
                ' cboIATA_SelectionChangeCommitted.
                arrTravel.Insert(0, New ComboArray(m_sMsg_0x2207d9a4_Look_up_IATA, 0))
                .DataSource = arrTravel
                .ValueMember = "ID"
                .DisplayMember = "Description"
                .SelectedIndex = -1

                RemoveHandler cboIATA.KeyDown, AddressOf Utility.ComboKeyDown
                AddHandler cboIATA.KeyDown, AddressOf Utility.ComboKeyDown
            End With
            ' An enabled combo takes the agent chosen in the dialog. A disabled combo gets its
            ' previous value back, so the dialog cannot change a locked agent.
            If cboIATA.Enabled Then
                cboIATA.SelectedValue = TravelAgents.TravelAgentID
            Else
                cboIATA.SelectedValue = iCodeIndex
            End If
        End If

    End Sub

    Private Sub cboIATA_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboIATA.SelectionChangeCommitted
        ' Only the ID-0 lookup entry opens the search. SelectionChangeCommitted fires only for
        ' user choices, so the SelectedValue assignments in btnTA_Click do not reopen it.
        If cboIATA.SelectedValue = 0 Then
            'Load Guest History Search Form
            Dim guesthistory As frmFroResGuestList = New frmFroResGuestList()
            guesthistory.FroResGuestMode = frmFroResGuestList.FormMode.TAList
            ' On cancel, the lookup entry stays selected.
            If guesthistory.ShowDialog(Me) = DialogResult.OK Then
                cboIATA.SelectedValue = guesthistory.miTravelAgentID
            End If

        End If
    End Sub

#End Region

#Region "Zipcode & Guestid"

    ''' <summary>
    ''' Called when the postal code field is left. UK-format codes fill the street lines and city.
    ''' Other codes fill city, state and country. An empty field does nothing.
    ''' </summary>
    Private Sub SearchZip()
        Dim dt As DataTable
        If txtZip.TextLength > 0 Then
            If Utility.IsValidUKZip(txtZip.Text) Then
                dt = Utility.GetCityStreetByUKZip(txtZip.Text)
                ' State is cleared for UK codes even when the lookup returns no rows, and then
                ' nothing else changes.
                txtState.Text = ""
                If dt IsNot Nothing AndAlso dt.Rows.Count <> 0 Then
                    ' A single match is applied directly. Several matches open a picker, where a
                    ' RowNumber below 0 means no row was chosen and the fields stay as they were.
                    If dt.Rows.Count = 1 Then ' Only one matched zip, go ahead and use it
                        txtAddr1.Text = If(CStr(dt.Rows(0)("Addr1")) = "", "", CStr(dt.Rows(0)("Addr1")))
                        txtCity.Text = If(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City")))
                        txtAddr2.Text = If(CStr(dt.Rows(0)("Addr2")) = "", "", CStr(dt.Rows(0)("Addr2")))
                        ' UK matches always set the country combo to the fixed ID 159, not to a
                        ' value from the lookup.
                        cboCountry.SelectedValue = 159
                    ElseIf dt.Rows.Count > 1 Then
                        ' More than one matched zipcode
                        Try
                            Using User_Selection As New frmSelectZipCityCountry
                            User_Selection.DT = dt
                            User_Selection.ShowDialog()
                            If User_Selection.RowNumber >= 0 Then
                                txtAddr1.Text = If(CStr(dt.Rows(User_Selection.RowNumber)("Addr1")) = "", "", CStr(dt.Rows(User_Selection.RowNumber)("Addr1")))
                                txtCity.Text = If(CStr(dt.Rows(User_Selection.RowNumber)("City")) = "", "", CStr(dt.Rows(User_Selection.RowNumber)("City")))
                                txtAddr2.Text = If(CStr(dt.Rows(User_Selection.RowNumber)("Addr2")) = "", "", CStr(dt.Rows(User_Selection.RowNumber)("Addr2")))
                                cboCountry.SelectedValue = 159
                            End If
                            End Using
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Exclamation)

                        End Try
                    End If
                    ' After a UK match, focus moves to the first address line with the caret at
                    ' the start, and the return skips the remaining code.
                    txtAddr1.Focus()
                    txtAddr1.SelectionStart = 0
                    Return

                End If
            Else
                ' The non-UK lookup fills city, state and country. With zero rows, no field
                ' changes.
                dt = Utility.GetCityStateCountryByZip(txtZip.Text)
                If dt.Rows.Count = 1 Then
                    txtCity.Text = If(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City")))
                    txtState.Text = If(CStr(dt.Rows(0)("State")) = "", "", CStr(dt.Rows(0)("State")))
                    ' A CountryID of 0 or less selects 0, the same ID the combos here use for
                    ' their placeholder entries.
                    cboCountry.SelectedValue = If(CInt(dt.Rows(0)("CountryID")) > 0, CInt(dt.Rows(0)("CountryID")), 0)
                    Exit Sub
                Else
                    If dt.Rows.Count > 1 Then
                        Try
                            Using User_Selection As New frmSelectZipCityCountry
                            User_Selection.DT = dt
                            User_Selection.ShowDialog()
                            If User_Selection.RowNumber >= 0 Then
                                txtCity.Text = If(CStr(dt.Rows(User_Selection.RowNumber)("City")) = "", "", CStr(dt.Rows(User_Selection.RowNumber)("City")))
                                txtState.Text = If(CStr(dt.Rows(User_Selection.RowNumber)("State")) = "", "", CStr(dt.Rows(User_Selection.RowNumber)("State")))
                                cboCountry.SelectedValue = If(CInt(dt.Rows(User_Selection.RowNumber)("CountryID")) > 0, CInt(dt.Rows(User_Selection.RowNumber)("CountryID")), 0)
                            End If
                            End Using
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Exclamation)

                        End Try
                    End If
                End If
            End If
        End If
    End Sub


    Private Sub txtGuestID_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtGuestID.KeyPress
        ' Moving focus on Enter or Tab raises txtGuestID_Leave, which runs the guest lookup.
        If e.KeyChar = ChrW(Keys.Enter) OrElse e.KeyChar = ChrW(Keys.Tab) Then
            txtLName.Focus()
        End If
    End Sub

    Private Sub SearchGuestID()
        Try
            ' The lookup is skipped when the field is read-only or holds only spaces.
            If Not txtGuestID.ReadOnly AndAlso (Trim(txtGuestID.Text) <> "") Then
                mdsFroGueHis = Reservation.GetGuestHistoryByIncentiveOrPhone(Convert.ToString(txtGuestID.Text))
                'If Finds No Match - Then Prompt - Ask To Add New Guest ID To System (Or Just Add)
                If mdsFroGueHis.Tables(0).Rows.Count > 0 Then
                    ' When several guests match the incentive or phone value, the first row is
                    ' used.
                    gGuestHistoryID = mdsFroGueHis.Tables(0).Rows(0)("GuestHistoryId")
                    ' mbGuestIDLoad is true only while the history is loaded and focus moves to
                    ' the arrival date, then it is reset.
                    mbGuestIDLoad = True
                    LoadGuestHistoryInfo()
                    txtArrival.Focus()
                    mbGuestIDLoad = False
                Else
                    MsgBox(m_sMsg_No_match_was_found_Please_enter_the_Last_Name, MsgBoxStyle.Information, m_sMsg_No_Match)
                    ' With no match, the form is cleared and switched to new-guest mode, with the
                    ' cursor on the last name, and bNewGuest is set.
                    ClearFields()
                    SwitchMode()
                    txtLName.Focus()
                    bNewGuest = True
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtGuestID_Leave(sender As Object, e As EventArgs) Handles txtGuestID.Leave
        SearchGuestID()
    End Sub

    Private Sub txtZip_Leave(sender As Object, e As EventArgs) Handles txtZip.Leave
        SearchZip()
    End Sub

#End Region

    Private Sub btnRefund_Click(sender As Object, e As EventArgs) Handles btnRefund.Click
        Dim myResStatus As ReservationStatus

        'disable the button
        btnRefund.Enabled = False

        'Prevent same refund from once removed from grid
        myResStatus = mdsFroRes.Tables("Reservation").Rows(0)("ResStatusID")
        ' Refunds are allowed only when the reservation status is 3 or 4. Any other status gets
        ' the message in the final Else.
        If myResStatus = 3 OrElse myResStatus = 4 Then
            ' RowSel must be above 0 so the grid's first row is never taken as a deposit, and
            ' column 5 must equal the deposit label (case-insensitive under Option Compare Text).
            If grdDeposit.RowSel > 0 AndAlso grdDeposit.Item(grdDeposit.RowSel, 5) = m_sMsg_0x4004a7c4_DEPOSIT Then
                ' Column 14 holds the transaction log ID. It is checked for an earlier refund and
                ' then handed to the dialog, with column 6 as the refund amount.
                If Cashiering.WasRefundGiven(grdDeposit.Item(grdDeposit.RowSel, 14)) = False Then
                    Dim chkin As New frmFroResCheckIn(False)
                    chkin.Text = m_sMsg_Refund_Advanced_Deposit
                    chkin.Mode = frmFroResCheckIn.FormMode.Refund
                    chkin.TransLogID = grdDeposit.Item(grdDeposit.RowSel, 14)
                    chkin.RefundAmount = grdDeposit.Item(grdDeposit.RowSel, 6)
                    If chkin.ShowDialog(Me) = DialogResult.OK Then
                        ' After a refund, the change is sent through the two-way check, and to
                        ' WindSurfer when the license allows it and SendResToWindSurfer agrees.
                        CheckForTW_Change()  'This is probably overkill
                        If Globals.LicenseKey.CRWindSurfer AndAlso Reservation.SendResToWindSurfer() Then CheckForWI_Change()

                        ' The reservation is reloaded before the deposit grid, so the grid is
                        ' rebuilt from the refreshed data.
                        LoadReservationByID()
                        LoadDepositDetail()
                    End If
                Else
                    MsgBox(m_sMsg_Refund_has_already_been_given_on_this_Deposit)
                End If
            Else
                MsgBox(m_sMsg_0x19ffeea3_Can_only_Refund_Deposits)
            End If
        Else
            MsgBox(m_sMsg_Can_only_Refund_Deposits_when_Status_is_HOLD_or_GUARANTEED)
        End If

        'enable the button
        btnRefund.Enabled = True

    End Sub


    Private Sub txtExpDate_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtExpDate.KeyPress

        ' Only digits and backspace reach the expiry-date box. Separators such as '/' are
        ' suppressed, so the date is typed as digits only.
        Select Case e.KeyChar
            Case ChrW(Keys.Back)
                e.Handled = False
            Case "0"c To "9"c
                e.Handled = False
            Case Else
                e.Handled = True

        End Select
    End Sub

    Private Sub cboRoomType_Enter(sender As Object, e As EventArgs) Handles cboRoomType.Enter
        ' Only blank dates are caught here, not invalid ones. Focus goes to the arrival date first
        ' if it is empty, otherwise to the departure date.
        If txtArrival.Text = "" OrElse txtDeparture.Text = "" Then
            MsgBox(m_sMsg_Need_to_specify_Arrival_and_Departure_Dates_before_Selecting_Room_Type)
            If txtArrival.Text = "" Then
                txtArrival.Focus()
            Else
                txtDeparture.Focus()
            End If
        End If
    End Sub

#Region "Reservation History"

    Private Sub btnHistoryNew_Click(sender As Object, e As EventArgs) Handles btnHistoryNew.Click
        ' The two history buttons differ only in the mblnHistoryOld flag, which LoadHistoryDetail
        ' reads.
        mblnHistoryOld = False
        Cursor.Current = Cursors.WaitCursor
        ' Refresh repaints the form before the load, so the wait cursor shows while
        ' LoadHistoryDetail runs.
        Refresh()
        LoadHistoryDetail()
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub btnHistoryOld_Click(sender As Object, e As EventArgs) Handles btnHistoryOld.Click
        mblnHistoryOld = True
        Cursor.Current = Cursors.WaitCursor
        Refresh()
        LoadHistoryDetail()
        Cursor.Current = Cursors.Default
    End Sub

#End Region


#Region "Webinterface Stuff"

    ''' <summary>
    ''' Takes a snapshot of the reservation into the mTW_ fields. It reads the first Reservation
    ''' row, the first GuestHistory and ReservationSubFolio rows, the CCAuth row, rate tiers, the
    ''' promo code, three combos and the special-request count.
    ''' </summary>
    Private Sub StoreForTW_Change()
        'We need to save this stuff, since the changes are being sent from the PMS screen
        Dim MyRow As DataRow
        Dim myRoomRateDataSet As DataSet
        Dim dsTemp As DataSet
        MyRow = mdsFroRes.Tables("Reservation").Rows(0)

        mTW_ArrivalDate = CDate(MyRow("ArrivalDate"))
        mTW_DepartureDate = CDate(MyRow("DepartureDate"))
        mTW_NumAdults = CInt(MyRow("Adults"))
        ' DBNull kids, travel agent, source code and group values become 0, and DBNull comments
        ' become an empty string, so the snapshot holds no nulls for these.
        If Not IsDBNull(MyRow("Kids")) Then
            mTW_NumKids = CInt(MyRow("Kids"))
        Else
            mTW_NumKids = 0
        End If
        mTW_NumRooms = CInt(MyRow("NoRoomResvd"))
        If IsDBNull(MyRow("Comments")) Then
            mTW_Comments = ""
        Else
            mTW_Comments = CStr(MyRow("Comments"))
        End If
        If IsDBNull(MyRow("TravelAgentID")) Then
            mTW_TravelAgentID = 0
        Else
            mTW_TravelAgentID = CInt(MyRow("TravelAgentID"))
        End If
        If IsDBNull(MyRow("SourceCodeID")) Then
            mTW_SourceCodeID = 0
        Else
            mTW_SourceCodeID = CInt(MyRow("SourceCodeID"))
        End If
        If IsDBNull(MyRow("GroupID")) Then
            mTW_GroupID = 0
        Else
            mTW_GroupID = CInt(MyRow("GroupID"))
        End If
        MyRow = Nothing

        If Not mdsFroRes.Tables("GuestHistory") Is Nothing AndAlso mdsFroRes.Tables("GuestHistory").Rows.Count() > 0 Then
            Dim MyRow2 As DataRow
            MyRow2 = mdsFroRes.Tables("GuestHistory").Rows(0)
            mTW_GuestHistoryID = CInt(MyRow2("GuestHistoryID"))
            mTW_GuestLName = CStr(MyRow2("LastName"))
            mTW_GuestFName = CStr(MyRow2("FirstName"))
            ' Appending "" turns a DBNull into an empty string before CStr. OnlyNumeric then
            ' reduces the member code to its digits.
            mTW_FranchiseMemberCode = Utility.OnlyNumeric(CStr(MyRow2("FranchiseMemberCode") & ""))
            mTW_GuestEMail = CStr(MyRow2("Email") & "")
            MyRow2 = Nothing
        Else
            mTW_GuestHistoryID = 0
            mTW_GuestLName = ""
            mTW_GuestFName = ""
            mTW_FranchiseMemberCode = ""
            mTW_GuestEMail = ""
        End If

        ' When there is no subfolio row, mTW_PaymentMethodID keeps whatever value it already had.
        If Not mdsFroRes.Tables("ReservationSubFolio") Is Nothing AndAlso mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 Then
            Dim MyRow3 As DataRow
            MyRow3 = mdsFroRes.Tables("ReservationSubFolio").Rows(0)
            mTW_PaymentMethodID = CStr(CInt(MyRow3("PaymentMethodID")))
            MyRow3 = Nothing
        End If


        ' Card number and expiry are copied only when the payment method is credit card and a
        ' CCAuth row exists; otherwise both are blanked.
        If CInt(mTW_PaymentMethodID) = CInt(PaymentMethod.CreditCard) AndAlso mdsFroRes.Tables("CCAuth").Rows.Count > 0 Then
            Dim MyRow4 As DataRow
            MyRow4 = mdsFroRes.Tables("CCAuth").Rows(0)
            mTW_CCNum = CStr(MyRow4("CCNum"))
            mTW_ExpDate = CStr(MyRow4("ExpDate"))
            MyRow4 = Nothing
        Else
            mTW_CCNum = ""
            mTW_ExpDate = ""
        End If

        myRoomRateDataSet = Reservation.GetRateDetails(gResID, 1)
        If Not myRoomRateDataSet Is Nothing AndAlso myRoomRateDataSet.Tables.Count > 0 AndAlso myRoomRateDataSet.Tables("ResRateTier").Rows.Count > 0 Then
            ' Copy detaches the rate tiers from the fetched dataset. The field is Nothing when no
            ' tier rows come back.
            mTW_RoomRates = myRoomRateDataSet.Tables("ResRateTier").Copy
        Else
            mTW_RoomRates = Nothing
        End If

        mTW_DiscountCode = TwoWay.GetTWPromoCode(gResID)

        ' Room type, room and rate type come from the current combo selections, not from
        ' mdsFroRes.
        mTW_RoomTypeID = CInt(cboRoomType.SelectedValue)
        mTW_RoomID = CInt(cboRoomCheckedIn.SelectedValue)
        mTW_RateType = CInt(cboRateType.SelectedValue)
        dsTemp = Reservation.GetSpecialRequest(gResID, 0)
        ' Only the number of special requests is kept, not their content.
        mTW_NumRequests = dsTemp.Tables("SpecialRequest").Rows.Count


    End Sub

    ''' <summary>
    ''' Captures the same reservation, guest, payment, rate and request values as StoreForTW_Change,
    ''' but into the mWI_ fields. It takes the promo code from WindSurfer and reads only the room
    ''' type from the combos.
    ''' </summary>
    Private Sub StoreForWI_Change()
        'We need to save this stuff, since the changes are being sent from the PMS screen
        Dim MyRow As DataRow
        Dim myRoomRateDataSet As DataSet
        Dim dsTemp As DataSet
        MyRow = mdsFroRes.Tables("Reservation").Rows(0)

        mWI_ArrivalDate = CDate(MyRow("ArrivalDate"))
        mWI_DepartureDate = CDate(MyRow("DepartureDate"))
        mWI_NumAdults = CInt(MyRow("Adults"))
        If Not IsDBNull(MyRow("Kids")) Then
            mWI_NumKids = CInt(MyRow("Kids"))
        Else
            mWI_NumKids = 0
        End If
        mWI_NumRooms = CInt(MyRow("NoRoomResvd"))
        If IsDBNull(MyRow("Comments")) Then
            mWI_Comments = ""
        Else
            mWI_Comments = CStr(MyRow("Comments"))
        End If
        If IsDBNull(MyRow("TravelAgentID")) Then
            mWI_TravelAgentID = 0
        Else
            mWI_TravelAgentID = CInt(MyRow("TravelAgentID"))
        End If
        If IsDBNull(MyRow("SourceCodeID")) Then
            mWI_SourceCodeID = 0
        Else
            mWI_SourceCodeID = CInt(MyRow("SourceCodeID"))
        End If
        ' Unlike the two-way snapshot, GroupID is not read here.
        MyRow = Nothing

        If Not mdsFroRes.Tables("GuestHistory") Is Nothing AndAlso mdsFroRes.Tables("GuestHistory").Rows.Count() > 0 Then
            Dim MyRow2 As DataRow
            MyRow2 = mdsFroRes.Tables("GuestHistory").Rows(0)
            mWI_GuestHistoryID = CInt(MyRow2("GuestHistoryID"))
            mWI_GuestLName = CStr(MyRow2("LastName"))
            mWI_GuestFName = CStr(MyRow2("FirstName"))
            mWI_FranchiseMemberCode = Utility.OnlyNumeric(CStr(MyRow2("FranchiseMemberCode") & ""))
            mWI_GuestEMail = CStr(MyRow2("Email") & "")
            MyRow2 = Nothing
        Else
            mWI_GuestHistoryID = 0
            mWI_GuestLName = ""
            mWI_GuestFName = ""
            mWI_FranchiseMemberCode = ""
            mWI_GuestEMail = ""
        End If

        If Not mdsFroRes.Tables("ReservationSubFolio") Is Nothing AndAlso mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 Then
            Dim MyRow3 As DataRow
            MyRow3 = mdsFroRes.Tables("ReservationSubFolio").Rows(0)
            ' When there is no subfolio row, mWI_PaymentMethodID keeps its earlier value, and the
            ' credit-card test below uses that value.
            mWI_PaymentMethodID = CStr(CInt(MyRow3("PaymentMethodID")))
            MyRow3 = Nothing
        End If


        If CInt(mWI_PaymentMethodID) = CInt(PaymentMethod.CreditCard) AndAlso mdsFroRes.Tables("CCAuth").Rows.Count > 0 Then
            Dim MyRow4 As DataRow
            MyRow4 = mdsFroRes.Tables("CCAuth").Rows(0)
            mWI_CCNum = CStr(MyRow4("CCNum"))
            mWI_ExpDate = CStr(MyRow4("ExpDate"))
            MyRow4 = Nothing
        Else
            mWI_CCNum = ""
            mWI_ExpDate = ""
        End If

        myRoomRateDataSet = Reservation.GetRateDetails(gResID, 1)
        If Not myRoomRateDataSet Is Nothing AndAlso myRoomRateDataSet.Tables.Count > 0 AndAlso myRoomRateDataSet.Tables("ResRateTier").Rows.Count > 0 Then
            mWI_RoomRates = myRoomRateDataSet.Tables("ResRateTier").Copy
        Else
            mWI_RoomRates = Nothing
        End If

        mWI_DiscountCode = WindSurfer.GetWIPromoCode(gResID)

        mWI_RoomTypeID = CInt(cboRoomType.SelectedValue)
        dsTemp = Reservation.GetSpecialRequest(gResID, 0)
        mWI_NumRequests = dsTemp.Tables("SpecialRequest").Rows.Count


    End Sub

#End Region

End Class
