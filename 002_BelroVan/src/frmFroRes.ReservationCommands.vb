' Runs the reservation form's commands: toolbar state per mode, duplicating a reservation,
' reactivating canceled or sub-folio reservations, cancelling a new one and printing or emailing
' the registration card. All of them share the loaded dataset mdsFroRes (tables Reservation,
' ReservationSubFolio, ResModLog) and the globals gResID, gFolioNumber and mbNewRes, and read row
' 0 of those tables as the current reservation. A duplicate reads the old rate tiers, blanks the
' dataset, saves through pbSave_Click and then copies the old tiers onto the new ID.
' ReActivateSubFolio routes by status to a sub-folio status change, a central reactivation
' request, DuplicateRes(True) or ReActivateRes. Changes end by recomputing room type open/close
' and tiers over the stay's nights. With Option Compare Text, string tests such as gFolioNumber =
' "X" ignore case.
Option Compare Text

Imports BelroVan.Data
Imports BelroVan.Shared.Enums
Imports BelroVan.Container
Imports BelroVan.Business

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form

#Region "Controls"
#End Region

#Region "Variables"
    ' MsgBox Variables
    'Others
#End Region

#Region "Subs/Functions"
    Public Sub ShowAvailabilityButtons(ByVal Value As Boolean)
        '====================================================================
        ' Purpose:  show/hide the Availabilty/Chart buttons on the top
        '   toolbar
        ' Inputs: boolean value true/false
        ' Returns: nothing
        '====================================================================

        cmdAvail.Visible = Value
        cmdChart.Visible = Value

    End Sub

    ''' <summary>
    ''' Save, Cancel and the room count field are usable only for a new reservation, while the
    ''' multiple-res field and the guest ID lock apply only to an existing one.
    ''' </summary>
    Public Sub SwitchMode()
        Try
            pbSave.Visible = mbNewRes
            pbCancel.Visible = mbNewRes
            txtNoRoomResvd.Enabled = mbNewRes
            txtMultipleResID.Visible = Not mbNewRes
            lblMultiple.Visible = Not mbNewRes
            cmdAvail.Visible = Not mbNewRes
            cmdChart.Visible = Not mbNewRes
            txtGuestID.ReadOnly = Not mbNewRes

            ' This runs after the mbNewRes assignments above and overrides them for the Avail and
            ' Chart buttons, so their visibility depends only on whether gResID is nonzero.
            If (gResID <> 0) Then
                ShowAvailabilityButtons(True)
            Else
                ShowAvailabilityButtons(False)
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The result is set to True first, so only a caught exception makes it False; a failed
    ''' availability check or a No answer to the prompt still returns True. CanceledRes is passed as
    ''' True by ReActivateSubFolio to skip the status rule.
    ''' </summary>
    Public Function DuplicateRes(Optional ByVal CanceledRes As Boolean = False) As Boolean
        Dim rdoRes As DataTable
        Try

            DuplicateRes = True
            ' A group reservation is checked against its group block: the allocation drop date
            ' must be after maDate and one room of the chosen type must be free for the stay. The
            ' status rule below applies only to non-group reservations.
            If gResGroupID > 0 Then
                ' check allocation drop date
                If mdsFroRes.Tables("Reservation").Rows(0).Item("AllocationDropDate") <= maDate.Date Then
                    Throw New Exception(m_sMsg_70_Can_not_duplicate_this_Group_Reservatio)
                End If
                If Not Reservation.CheckAvailabilityGroup(gResGroupID, cboRoomType.SelectedValue, CDate(txtArrival.Text),
                       CDate(txtDeparture.Text), 1) Then
                    Throw New Exception(Globals.Translate.Translate_sStr("Room not available for this period"))
                End If
            Else
                ' All zeros are passed for the two middle arguments; if the check fails, the
                ' function leaves without a message of its own.
                If Not CheckAvailabilityBeforeUpdate(CDate(txtArrival.Text),
                    CDate(txtDeparture.Text),
                    cboRoomType.SelectedValue, 0, 0,
                    cboDCodeWk.SelectedValue, cboDCodeWknd.SelectedValue, False) Then
                    Exit Function
                End If
                If Not CanceledRes Then
                    ' Only status IDs 3 and 4 may be duplicated unless CanceledRes is set.
                    If mdsFroRes.Tables("Reservation").Rows(0).Item("ResStatusID") <> 3 AndAlso mdsFroRes.Tables("Reservation").Rows(0).Item("ResStatusID") <> 4 Then
                        Throw New Exception(m_sMsg_60_Can_only_Duplicate_Reservations_that_ar)
                    End If
                End If
            End If
            If MsgBox(m_sMsg_42_Do_you_wish_to_Duplicate_This_Reservati, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Function

            'update the multiple res field
            rdoRes = Reservation.GetResRateTierLevels(gResID)

            ' On the first duplicate the original becomes head of its multi-room group under its
            ' own ID and is saved, so the count includes it; for example ID 1500 with a count of 2
            ' shows "1500-2".
            If IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("MultiRoomResID")) Then
                mdsFroRes.Tables("Reservation").Rows(0).Item("MultiRoomResID") = gResID
                mdsFroRes.Tables("Reservation").Rows(0).Item("MultiRoomRes") = 1
                Reservation.UpdateReservation(mdsFroRes)
                txtMultipleResID.Text = gResID & "-" & Reservation.GetCountMultiResByMRId(gResID)
            Else
                txtMultipleResID.Text = mdsFroRes.Tables("Reservation").Rows(0).Item("MultiRoomResID") & "-" & Reservation.GetCountMultiResByMRId(CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("MultiRoomResID")))
            End If

            ' NOTE - This Duplicate will use a new Reservation ID,
            ' so we need to duplicate the Res and then send this
            ' new ResID to the Init method.  We are
            ' only duplicating this ResID

            ' fix to remove lockresstatus, different screens unmarks the edit button (to mbnewres) hence removing the lock status from the res.
            Reservation.ReservationUnlockAll()

            bDuplicateRes = True
            ' Clearing gResID and loading a blank dataset (-1) before pbSave_Click makes the save
            ' create a new reservation from the values still on screen (dates, room type, discount
            ' codes). Folio "X" is shown as "A" by DisplayResID.
            gResID = 0  '* new reservation will get new ResID
            gFolioNumber = "X"  '* set folio to A
            mdsFroRes = Reservation.GetReservationGuestInfoDS(-1, gGuestHistoryID, " ")
            bNewGuest = False 'Init Globals
            mbNewRes = True    'Duplicate is always this
            txtResStatus.Text = m_sMsg_3_UC_NEW
            txtResID.Text = ""
            cboRoomCheckedIn.SelectedValue = 0
            txtNoRoomResvd.Text = "1"
            txtCentralConf.Text = ""
            txtAltConf.Text = ""
            txtHSKPIns.Text = ""
            cboPmtMethod.SelectedValue = 12
            ' Every step after the save works on gResID and mdsFroRes as the save leaves them.
            pbSave_Click(pbSave, New System.EventArgs)
            'Handle multiple rate tier updates (Resmenu can have old reservation loaded)
            'this functionality enables retaining the old reservation's rate
            RetainOldResRateTiers(rdoRes, True)
            ' The sub-folio data is refreshed before the reservation row is written back.
            UpdateResSubFolioData()
            Reservation.UpdateReservation(mdsFroRes)

            StoreForTW_Change()

            'INFO- Send to TW which will send any related guest arrivals to FroDev
            If Globals.LicenseKey.CRBestWestern2 Then
                ' Each interface send here is wrapped so its failure only shows a message and does
                ' not turn the result False after the duplicate is saved.
                Try
                    Globals.DeviceServer.sbSend(enFNCodesToTW.TWGuestArrivals, gResID)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Else
                If Globals.LicenseKey.DigitalAlchemy Then
                    ' These two sends are not wrapped, so an exception from them reaches the outer
                    ' handler and the function returns False even though the new reservation was
                    ' already saved.
                    Globals.DeviceServer.sbSendDA(enFNCodesToDA.DA_GuestArrivals, gResID)
                End If
                If Globals.LicenseKey.Cendyn Then
                    Globals.DeviceServer.sbSendCD(enFNCodesToCD.CD_GuestArrivals, gResID)
                End If
            End If
            'INFO- Send to WinIface which will send any related guest arrivals to FroDev
            If Globals.LicenseKey.CRWindSurfer Then
                Try
                    Globals.DeviceServer.sbSendWI(enFNCodesToWI.WI_GuestArrivals, gResID)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
            With mdsFroRes.Tables("Reservation").Rows(0)
                ' DepartureDate minus one day is the last occupied night; arrival on the 10th and
                ' departure on the 13th covers the nights of the 10th, 11th and 12th.
                Reservation.OpenCloseRoomType(.Item("ArrivalDate"), .Item("DepartureDate").AddDays(-1), .Item("RoomTypeID"))
                Reservation.UpDownTier(.Item("ArrivalDate"), .Item("DepartureDate").AddDays(-1), .Item("RoomTypeID"))
            End With
            DisplayResID()
        Catch ex As Exception
            MsgBox(ex.Message)
            DuplicateRes = False
        Finally
            ' The duplicate flag is cleared on every path, including early exits and errors.
            bDuplicateRes = False
        End Try
    End Function

    ''' <summary>
    ''' Builds the "ID - folio" text and its sub-folio type label, and refreshes the multi-room text
    ''' only when MultiRoomRes is true.
    ''' </summary>
    Private Sub DisplayResID()
        'display reservation, subfolio ID
        If (mdsFroRes.Tables("Reservation") IsNot Nothing AndAlso Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("MultiRoomResID"))) AndAlso CBool(mdsFroRes.Tables("Reservation").Rows(0).Item("MultiRoomRes")) Then
            txtMultipleResID.Text = mdsFroRes.Tables("Reservation").Rows(0).Item("MultiRoomResID") & "-" & Reservation.GetCountMultiResByMRId(mdsFroRes.Tables("Reservation").Rows(0).Item("MultiRoomResID"))
        End If

        ' Folio "X" marks a new or duplicated reservation and is shown as folio A, so gResID 1500
        ' reads "1500 - A"; folio B reads "1500 - B".
        If gFolioNumber = "X" Then
            txtResID.Text = gResID & " - " & "A"
        Else
            txtResID.Text = gResID & " - " & gFolioNumber
        End If

        If mdsFroRes.Tables("ReservationSubFolio") IsNot Nothing AndAlso Not mdsFroRes.Tables("ReservationSubFolio").Rows.Count = 0 AndAlso (Not IsDBNull(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID"))) Then
            ' The stored type ID is read as the SubFolioType enum; values outside the four cases
            ' add no label.
            Dim folioType As SubFolioType = mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID")

            Select Case folioType
                Case SubFolioType.All
                    txtResID.Text &= "  " & m_sMsg_3_UC_ALL
                Case SubFolioType.TaxOnRoom
                    txtResID.Text &= "  " & m_sMsg_6_UC_RMATAX
                Case SubFolioType.Incidentals
                    txtResID.Text &= "  " & m_sMsg_5_UC_INCID
                Case SubFolioType.Name
                    txtResID.Text &= "  " & m_sMsg_4_UC_NAME
            End Select
        End If

        If (mdsFroRes.Tables("Reservation") IsNot Nothing) AndAlso (Not mdsFroRes.Tables("Reservation").Rows.Count = 0 AndAlso (Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("CentralResTypeID")))) Then
            Dim centralType As CentralResType = mdsFroRes.Tables("Reservation").Rows(0).Item("CentralResTypeID")
        End If

    End Sub

    ''' <summary>
    ''' Result stays False except on the central reactivation request and the duplicate route. The
    ''' Select on status picks the route; every non-throwing route except the central request ends
    ''' by saving the modification log and reloading.
    ''' </summary>
    Public Function ReActivateSubFolio() As Boolean
        '====================================================================
        ' Purpose:  Reactivates the curent (gResID) reservation
        ' Inputs: none
        ' Returns: boolean true/false
        '====================================================================
        Dim dtChangeDate As Date

        Try
            ReActivateSubFolio = False
            ' check if Reservation is Checked Out or Cancelled or Checked In
            Select Case CType(mdsFroRes.Tables("Reservation").Rows(0).Item("ResStatusID"), modMain.ReservationStatus)
                ' For a New or Checked In reservation only the current sub-folio (gFolioNumber) is
                ' set back to New and logged; the log row is saved at the end.
                Case modMain.ReservationStatus.New_, modMain.ReservationStatus.CheckedIn
                    If MsgBox(m_sMsg_14_Reactivate_the & "  - " & gFolioNumber & " - ? ", MsgBoxStyle.OkCancel, m_sMsg_21_Reactivation_SubFolio) = MsgBoxResult.Ok Then
                        Reservation.UpdateSubFolioResStatus(gResID, gFolioNumber, ReservationStatus.New_)
                        AddNewModDetailRow("Reactivated", "", gFolioNumber, 0)
                    End If
                Case ReservationStatus.Canceled
                    ' A canceled reservation whose arrival is before maDate cannot be reactivated;
                    ' an arrival the day before maDate throws here.
                    dtChangeDate = CDate(mdsFroRes.Tables("Reservation").Rows(0).Item("ArrivalDate"))
                    If dtChangeDate.Date < maDate.Date Then
                        Throw New Exception(m_sMsg_35_Can_not_Reactivate_for_this_period)
                    End If

                    ' With the central interface active and a central confirmation number, Yes
                    ' flags the reservation and sends a request, returning True at once without
                    ' writing the log or reloading; No offers a local reactivation by duplicating
                    ' it as a new reservation.
                    If Globals.LicenseKey.CRBestWestern2 AndAlso Reservation.CentralResConfNumberFromResTW(gResID) <> "" Then
                        If MsgBox(m_sMsg_50_Do_you_want_to_Reactivate_this_reservat & vbCrLf + vbCrLf +
                                  m_sMsg_48_If_you_click_yes_a_request_will_be_sen & " " + vbCrLf + vbCrLf +
                                  m_sMsg_32_Check_status_in_about_3_minutes, MsgBoxStyle.YesNo, m_sMsg_22_Reactivate_Reservation) = MsgBoxResult.Yes Then
                            'Set Reactivate Flag
                            Reservation.SetReactivateFlag(gResID)
                            'send request to TW
                            Globals.DeviceServer.sbSend(enFNCodesToTW.TWGuestArrivals, gResID)
                            ReActivateSubFolio = True
                            Exit Function
                        Else
                            If MsgBox(m_sMsg_77_Do_you_want_to_Reactivate_this_reservat, MsgBoxStyle.YesNo, m_sMsg_22_Reactivate_Reservation) = MsgBoxResult.Yes Then
                                ReActivateSubFolio = DuplicateRes(True)
                            End If
                        End If
                    Else
                        ' Without a central confirmation number the reservation is reactivated in
                        ' place; an exception thrown inside is shown by this function's handler.
                        ReActivateRes()
                    End If
                Case Else
                    ' Statuses other than New, Checked In and Canceled end here, with a status
                    ' word added to the message for Checked Out.
                    Dim sSTR As String = ""
                    Select Case CType(mdsFroRes.Tables("Reservation").Rows(0).Item("ResStatusID"), ReservationStatus)
                        Case ReservationStatus.CheckedIn
                            sSTR = m_sMsg_10_Checked_In
                        Case ReservationStatus.CheckedOut
                            sSTR = m_sMsg_11_Checked_Out
                    End Select
                    Throw New Exception(m_sMsg_57_Cannot_Reactivate_this_Reservation_at_t & " " & sSTR)
            End Select
            Reservation.UpdateModLog(mdsFroRes.Tables("ResModLog"))
            LoadReservationByID()

        Catch ex As Exception
            ' Errors are shown and the function returns whatever result was set before, normally
            ' False.
            MsgBox(ex.Message)
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Matches rate tier rows by TierDate: for each tier of intResID (gResID when 0) the saved row
    ''' with the same date supplies the room rate and discounts. OverRideRate is copied when
    ''' bOverRide is set and zeroed otherwise, and the rate ID is chosen by GetRoomRateID from the
    ''' saved ID, the current ID and the date. Dates with no saved row are left untouched.
    ''' </summary>
    Private Sub RetainOldResRateTiers(ByVal dtSaveRates As DataTable, Optional ByVal bOverRide As Boolean = True, Optional ByVal intResID As Integer = 0)
        Dim RateRows() As DataRow
        Dim dtToday As Date
        If intResID = 0 Then intResID = gResID
        Dim dtResRates As DataTable = Reservation.GetResRateTierLevels(intResID)

        For i As Integer = 0 To dtResRates.Rows.Count - 1
            dtToday = dtResRates.Rows(i).Item("TierDate")
            ' The date is written with the invariant culture inside # as a DataTable.Select date
            ' literal, so month 3 day 5 becomes 03/05 followed by the year whatever the machine's
            ' locale.
            RateRows = dtSaveRates.Select("TierDate = #" & dtToday.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
            If RateRows.Length = 0 Then
            Else
                If bOverRide Then
                    dtResRates.Rows(i).Item("OverRideRate") = RateRows(0).Item("OverRideRate")
                Else
                    dtResRates.Rows(i).Item("OverRideRate") = 0 'reset
                End If

                dtResRates.Rows(i).Item("RoomRate") = RateRows(0).Item("RoomRate")
                dtResRates.Rows(i).Item("RoomRateID") = Reservation.GetRoomRateID(CInt(RateRows(0).Item("RoomRateID")), CInt(dtResRates.Rows(i).Item("RoomRateID")), dtToday)
                dtResRates.Rows(i).Item("DiscountCodeID") = RateRows(0).Item("DiscountCodeID")
                dtResRates.Rows(i).Item("DiscountPercentage") = RateRows(0).Item("DiscountPercentage")
                dtResRates.Rows(i).Item("DiscountAmount") = RateRows(0).Item("DiscountAmount")
            End If
        Next
        Reservation.UpdateDataTable(dtResRates)
        UpdateRateInfo()

    End Sub

    ''' <summary>
    ''' Reactivates the whole reservation in place. The departure must be after the accounting date,
    ''' and availability is checked from the later of that date and the arrival; arrival three days
    ''' ago with departure in two days is checked from today.
    ''' </summary>
    Public Sub ReActivateRes()
        '====================================================================
        ' Purpose:  Reactivates the curent (gResID) reservation
        ' Inputs: none
        '====================================================================
        Dim dtToday As Date
        Dim dtTime As Date
        Dim blnNeedUpdate As Boolean

        Try

            dtToday = Utility.AccountingTimeStamp.Date
            Dim dtArrivalDate As Date = CDate(txtArrival.Text)
            Dim dtDepartureDate As Date = CDate(txtDeparture.Text)
            If dtDepartureDate <= dtToday Then
                MsgBox(m_sMsg_35_Can_not_Reactivate_for_this_period)
                Exit Sub
            End If

            ' Rates are read before the status change so RetainOldResRateTiers can put them back
            ' afterwards.
            Dim dtSaveRates As DataTable = Reservation.GetResRateTierLevels(gResID)
            'check availability
            dtTime = dtToday
            If dtArrivalDate > dtTime Then dtTime = dtArrivalDate

            If CheckAvailabilityBeforeUpdate(dtTime, dtDepartureDate, cboRoomType.SelectedValue, 0, 0, cboDCodeWk.SelectedValue, cboDCodeWknd.SelectedValue, False) Then

                ' Order matters: status first, then old rates, then a reload so the arrival
                ' adjustment below edits fresh data.
                Reservation.UpdateSubFolioResStatus(gResID, gFolioNumber, ReservationStatus.New_)
                RetainOldResRateTiers(dtSaveRates, True)
                LoadReservationByID()
                ' check if the affected resdates has past arrival date and if so adjust it
                If dtArrivalDate < dtToday Then
                    ' A past arrival is moved to the accounting date and saved later unless the
                    ' central branch saves it first.
                    mdsFroRes.Tables("Reservation").Rows(0).Item("ArrivalDate") = dtToday
                    blnNeedUpdate = True
                End If
                If Globals.LicenseKey.CRBestWestern2 Then
                    ' Clearing the central confirmation number saves the row at once, which also
                    ' carries the arrival change, so the later save is skipped.
                    If Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("CentralConfNumber")) AndAlso CStr(mdsFroRes.Tables("Reservation").Rows(0).Item("CentralConfNumber")) <> "" Then
                        mdsFroRes.Tables("Reservation").Rows(0).Item("CentralConfNumber") = System.DBNull.Value
                        Reservation.UpdateReservation(mdsFroRes)
                        blnNeedUpdate = False
                        Globals.DeviceServer.sbSend(enFNCodesToTW.TWGuestArrivals, gResID)
                    End If
                Else
                    If Globals.LicenseKey.DigitalAlchemy Then
                        Globals.DeviceServer.sbSendDA(enFNCodesToDA.DA_GuestArrivals, gResID)
                    End If
                    If Globals.LicenseKey.Cendyn Then
                        Globals.DeviceServer.sbSendCD(enFNCodesToCD.CD_GuestArrivals, gResID)
                    End If
                End If
                If Globals.LicenseKey.CRWindSurfer Then
                    'INFO- Send to WinIface which will send any related guest arrivals to FroDev
                    Try
                        Globals.DeviceServer.sbSendWI(enFNCodesToWI.WI_GuestArrivals, gResID)
                    Catch ex As Exception
                        MsgBox(ex.Message)

                    End Try
                End If
                If blnNeedUpdate Then
                    Reservation.UpdateReservation(mdsFroRes)
                End If

                ' The reservation ID is passed in the folio position of the log row, unlike the
                ' sub-folio route which passes gFolioNumber.
                AddNewModDetailRow("Reactivated", "", gResID, 0)
                Reservation.UpdateModLog(mdsFroRes.Tables("ResModLog"))
                ' Reloading after the log save lets the open/close and tier updates use the stored
                ' dates.
                LoadReservationByID()
                With mdsFroRes.Tables("Reservation").Rows(0)
                    Reservation.OpenCloseRoomType(.Item("ArrivalDate"), .Item("DepartureDate").AddDays(-1), .Item("RoomTypeID"))
                    Reservation.UpDownTier(.Item("ArrivalDate"), .Item("DepartureDate").AddDays(-1), .Item("RoomTypeID"))
                End With
            Else
                Throw New Exception(m_sMsg_37_Room_is_not_available_for_this_period)
            End If
        Catch ex As Exception
            ' Only the message is rethrown; the caller displays it.
            Throw New Exception(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the Cancel handler only for a new reservation that already has an ID; e is never
    ''' assigned, so the handler receives Nothing as its event arguments.
    ''' </summary>
    Public Sub DeleteRes()
        Dim e As System.EventArgs
        If mbNewRes AndAlso gResID <> 0 Then
            'Cancel the Res
            Me.pbCancel_Click(Me, e)
        End If
    End Sub

    Public Sub PrintRegCardFromRes()
        Dim sEmail As String
        Dim nSubFolioID As Integer = 0
        Dim nGuestHistoryID As Integer
        Dim sFrom As String
        Dim frmGuestEmail As New frmFroEmailFolio
        Dim blnShow As Boolean = False
        ' The first route needs a sub-folio row with an ID and type 1 or 2. A checked-in guest
        ' gets the email/print dialog, prefilled when the guest history has an email; otherwise
        ' the card is printed without a dialog.
        If Not mdsFroRes Is Nothing AndAlso (mdsFroRes.Tables("ReservationSubFolio") IsNot Nothing) _
            AndAlso (mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0) _
            AndAlso Not IsDBNull(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("ResSubFolioID")) _
            AndAlso (CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID")) = 1 OrElse CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID")) = 2) Then
            frmGuestEmail.RatePrivate_Reservation = CBool(mdsFroRes.Tables("Reservation").Rows(0).Item("RatePrivate"))
            frmGuestEmail.RegCard_FromRes = True
            ' only for SubFolio Types - All and RoomTax (We are exclusing subfolio - Name and Incidental in guest letter)
            nSubFolioID = mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("ResSubFolioID")
            nGuestHistoryID = mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("GuestHistoryID")
            If CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("ResStatusID")) = ReservationStatus.CheckedIn Then
                If nGuestHistoryID > 0 Then
                    sEmail = Reservation.GetGuestEmail(nGuestHistoryID)
                    If Trim(sEmail) <> "" Then
                        frmGuestEmail.EmailAddress = sEmail
                        frmGuestEmail.EmailFolio = True
                    Else
                        frmGuestEmail.EmailFolio = False
                    End If
                End If
                blnShow = True
            Else
                blnShow = False
                frmGuestEmail.EmailFolio = False
                frmGuestEmail.PrintFolio = True
            End If
        Else
            ' With no qualifying sub-folio, folio A's sub-folio for the current reservation is
            ' looked up and printed only.
            If gResID <> 0 Then
                'Just Show Print Regcard for this Res
                nSubFolioID = Cashiering.GetSubFolioID(gResID, "A", 1)
                blnShow = False
                nGuestHistoryID = 0
                frmGuestEmail.EmailFolio = False
                frmGuestEmail.PrintFolio = True
            End If
        End If

        If Not nSubFolioID = 0 Then
            ' The dialog is shown only on the checked-in route; cancelling it disposes the form
            ' and exits without printing.
            If Not blnShow OrElse (blnShow AndAlso frmGuestEmail.ShowDialog <> Windows.Forms.DialogResult.Cancel) Then
                ' The card object is created on demand and closed at the end of each call.
                If m_RegCard Is Nothing Then
                    m_RegCard = New RegCard
                End If
                ' Mail settings are taken from the dialog after the user's choice, so an address
                ' edited there is the one used.
                If frmGuestEmail.EmailFolio Then
                    sEmail = frmGuestEmail.EmailAddress
                    sFrom = Utility.GetHotelEmail
                    m_RegCard.MailFrom = sFrom
                    m_RegCard.MailTo = sEmail
                End If
                m_RegCard.PrintRegCard(cboLanguage.SelectedValue, nSubFolioID, frmGuestEmail.EmailFolio, frmGuestEmail.PrintFolio, True)
            Else
                frmGuestEmail.Dispose()
                Exit Sub
            End If
        End If

        ' When no sub-folio ID was found nothing prints, but an existing card object is still
        ' closed.
        If m_RegCard IsNot Nothing Then
            m_RegCard.Close()
        End If
        frmGuestEmail.Dispose()
    End Sub


#End Region

End Class
