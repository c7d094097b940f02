' Moves a reservation's whole stay by a number of days, voids a selected deposit or refund, and
' passes activity-grid selection changes to SetActivityID. The arrival move runs in a fixed order.
' First the status is checked and a new date is taken from a dialog. CheckOffsetAvail then tests
' only the nights the shifted stay newly covers, and the minimum stay is verified. Tier rates are
' read before and after Reservation.OffSetResDates, and the user chooses whether to keep the old
' rates. The method then writes the tiers, logs, notifies licensed interfaces, updates room-type
' state for both date ranges and reloads. Both handlers read row 0 of the form's mdsFroRes
' "Reservation" table and finish with LoadReservationByID.
Option Compare Text
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Shifts arrival and departure by the same day offset, so the stay length is kept. Any
    ''' exception ends the move and shows its message unless the message is empty.
    ''' </summary>
    Private Sub btnNewArrival_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewArrival.Click
        Dim frmNew As frmFroGroGetDate
        Dim offset As Integer = 0
        Dim blnAllTierLevelDatesChanged As Boolean = False


        Try
            ' Only status values 3 and 4 may be moved. Any other value throws before the dialog is
            ' created, and the Catch shows the message.
            If miResStatus <> 3 AndAlso miResStatus <> 4 Then
                Throw New System.Exception(m_sMsg_Status_must_be_GTD_or_HLD_in_order_to_offset_the_Arrival_Date)
            End If

            frmNew = New frmFroGroGetDate

            ' The dialog opens on the current arrival when the text box holds a valid date,
            ' otherwise on the accounting timestamp's date.
            frmNew.AuditDate = maDate.Date
            If txtArrival.Text <> "" AndAlso IsDate(txtArrival.Text) Then
                frmNew.NewArrivalDate = CType(txtArrival.Text, Date)
            Else
                frmNew.NewArrivalDate = Utility.AccountingTimeStamp().Date
            End If

            If frmNew.ShowDialog() = DialogResult.OK Then
                ' The offset is the signed day difference. For example, a stored arrival on the
                ' 10th and a new date on the 13th give 3, so a departure on the 15th becomes the
                ' 18th.
                If CheckOffsetAvail(frmNew.NewArrivalDate) = True Then
                    'Calculate the offset
                    offset = DateDiff(DateInterval.Day, CDate(mdsFroRes.Tables("Reservation").Rows(0).Item("ArrivalDate")), frmNew.NewArrivalDate)

                    'Var declares
                    Dim dtResTierLevelsOrig As DataTable
                    Dim dtResTierLevelsNew As DataTable
                    Dim MSRes As MsgBoxResult
                    Dim blnOffset As Boolean

                    ' The departure check uses the text box departure plus the offset. An empty
                    ' exception message makes the Catch skip its message box, so the move stops
                    ' without a further prompt.
                    If Not MinNightStayVerification(txtArrival, frmNew.NewArrivalDate, CDate(txtDeparture.Text).AddDays(offset), 0) Then
                        Throw New Exception("")
                    End If

                    'Obtain today's rates
                    dtResTierLevelsOrig = Reservation.GetResRateTierLevels(gResID)

                    'Move the dates after the check du jour
                    Reservation.OffSetResDates(CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("ResID")), offset)

                    blnOffset = False
                    ' Reading again after OffSetResDates gives the tier rows at their shifted
                    ' dates. The copy read before the move is what the Yes branch and the rate log
                    ' compare against.
                    dtResTierLevelsNew = Reservation.GetResRateTierLevels(gResID)

                    'Check to see if the Room Rate has a Override Rate.
                    For iRowCounter As Integer = 0 To dtResTierLevelsOrig.Rows.Count - 1
                        ' A single tier with a positive override rate is enough to set blnOffset
                        ' and change the later question.
                        If dtResTierLevelsOrig.Rows(iRowCounter).Item("OverRideRate") > 0 Then
                            blnOffset = True
                            Exit For
                        End If
                    Next

                    'Check to see if the original Room Rate Tiers fall outside the values of the
                    'new Arrival & Departure Dates.
                    For iRowCounter As Integer = 0 To dtResTierLevelsOrig.Rows.Count - 1
                        'Check to see if the date of the Tier falls outside the values of the 
                        'arrival and departure dates.
                        If dtResTierLevelsOrig.Rows(iRowCounter).Item("TierDate") >= frmNew.NewArrivalDate Then
                            ' The flag becomes True when at least one original tier date lies in
                            ' the half-open range from the new arrival to the new departure,
                            ' meaning the old and new stays overlap. For a stay of the 10th to the
                            ' 15th moved by 3 (13th to 18th), the tier on the 13th matches. Moved
                            ' by 7 (17th to 22nd), none match.
                            If dtResTierLevelsOrig.Rows(iRowCounter).Item("TierDate") < CDate(txtDeparture.Text).AddDays(offset) Then
                                blnAllTierLevelDatesChanged = True
                                Exit For
                            End If
                        End If
                    Next

                    'Set Error Message for when Arrival Date doesn't change.
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    ' Without overlap only an OK box is shown. MSRes is then never Yes, so the
                    ' original rates are not copied and the override reset branch runs.
                    If blnAllTierLevelDatesChanged = False Then
                        MSRes = MsgBox(m_sMsg_Change_of_Dates_may_cause_Rates_Discount_to_change, MsgBoxStyle.OkOnly, m_sMsg_Rate_Changes)
                    Else
                        If blnOffset = True Then
                            'Indicated that Reservation has an Override Rate
                            MSRes = MsgBox(m_sMsg_Change_of_Dates_may_cause_Rates_Discount_to_change_Wish_to_keep_the_Override_Rates, _
                                            MsgBoxStyle.YesNo, m_sMsg_Rate_Changes)
                        Else
                            MSRes = MsgBox(m_sMsg_Change_of_Dates_may_cause_Rates_Discount_to_change_Wish_to_keep_the_Original_Rates, MsgBoxStyle.YesNo, m_sMsg_Rate_Changes)
                        End If
                    End If
                    ' The wait cursor returns for the database work that follows the prompt.
                    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    Refresh()

                    If MSRes = MsgBoxResult.Yes Then
                        ' Keeping rates maps each shifted tier back to the original tier on the
                        ' same night of the stay.
                        For iRowCounter As Integer = 0 To dtResTierLevelsNew.Rows.Count - 1
                            Dim olddatetime As Date = CDate(dtResTierLevelsNew.Rows(iRowCounter).Item("TierDate"))
                            ' The lookup date is the new tier date minus the offset. For example,
                            ' a new tier on the 13th with offset 3 selects the original tier of
                            ' the 10th. DataTable.Select parses # date literals in invariant
                            ' format, so the date is formatted as MM/dd/yyyy with
                            ' InvariantCulture.
                            Dim dataRowsArray() As DataRow = dtResTierLevelsOrig.Select("TierDate = #" & olddatetime.AddDays(-offset).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
                            If dataRowsArray.Length > 0 Then
                                If blnOffset Then
                                    ' Override rates are carried over only when some original tier
                                    ' had one. Otherwise the new row's own value stays.
                                    dtResTierLevelsNew.Rows(iRowCounter).Item("OverRideRate") = dataRowsArray(0).Item("OverRideRate")
                                End If
                                dtResTierLevelsNew.Rows(iRowCounter).Item("RoomRate") = dataRowsArray(0).Item("RoomRate")

                                ' The room rate ID is resolved from the original row's ID, the
                                ' shifted row's ID and the new tier date, rather than copied.
                                Dim newRoomRateID As Integer = Reservation.GetRoomRateID(CInt(dataRowsArray(0).Item("RoomRateID")), CInt(dtResTierLevelsNew.Rows(iRowCounter).Item("RoomRateID")), olddatetime)
                                dtResTierLevelsNew.Rows(iRowCounter).Item("RoomRateID") = newRoomRateID
                                dtResTierLevelsNew.Rows(iRowCounter).Item("DiscountCodeID") = dataRowsArray(0).Item("DiscountCodeID")
                                dtResTierLevelsNew.Rows(iRowCounter).Item("DiscountPercentage") = dataRowsArray(0).Item("DiscountPercentage")
                                dtResTierLevelsNew.Rows(iRowCounter).Item("DiscountAmount") = dataRowsArray(0).Item("DiscountAmount")
                            End If
                        Next
                    Else

                        'Set the OverRide Price to 0 
                        If gResGroupID <> 0 AndAlso Not mdsFroGro Is Nothing AndAlso mdsFroGro.Tables("GroupAllocation").Rows.Count > 0 Then
                            For iRowCounter As Integer = 0 To dtResTierLevelsNew.Rows.Count - 1
                                If CDate(dtResTierLevelsNew.Rows(iRowCounter).Item("TierDate")) < CDate(mdsFroGro.Tables("GroupAllocation").Rows(0).Item("ArrivalDate")) OrElse CDate(dtResTierLevelsNew.Rows(iRowCounter).Item("TierDate")) >= CDate(mdsFroGro.Tables("GroupAllocation").Rows(0).Item("DepartureDate")) Then
                                    dtResTierLevelsNew.Rows(iRowCounter).Item("OverRideRate") = 0
                                End If
                            Next
                        Else
                            For iRowCounter As Integer = 0 To dtResTierLevelsNew.Rows.Count - 1
                                ' Without group data, override rates are cleared on tiers dated on
                                ' or after the audit date given to the dialog. Earlier tiers keep
                                ' theirs.
                                If CDate(dtResTierLevelsNew.Rows(iRowCounter).Item("TierDate")) >= Me.maDate.Date Then
                                    dtResTierLevelsNew.Rows(iRowCounter).Item("OverRideRate") = 0
                                End If
                            Next
                        End If
                    End If

                    ' The tier table is written back in both branches, whether the rates were kept
                    ' or reset.
                    Reservation.UpdateDataTable(dtResTierLevelsNew)

                    ' The rate change log is written only when the original rates were not kept,
                    ' so the before and after rates may differ.
                    If MSRes <> MsgBoxResult.Yes Then
                        AddRatesModLog(dtResTierLevelsOrig, dtResTierLevelsNew)
                    End If

                    ' The "from" values come from the text boxes, which still show the pre-move
                    ' dates. The new departure is that text plus the offset, and UpdateModLog
                    ' persists both rows.
                    AddNewModDetailRow(m_sMsg_0x20440585_Res_Move_Arrive, txtArrival.Text, frmNew.NewArrivalDate, 0)
                    AddNewModDetailRow(m_sMsg_0x20032dd4_Res_Move_Depart, txtDeparture.Text, DateAdd(DateInterval.Day, offset, CDate(txtDeparture.Text)).ToShortDateString, 0)
                    Reservation.UpdateModLog(mdsFroRes)

                    ' Each licensed interface is told the reservation ID. The first two sends are
                    ' followed by a 500 ms pause.
                    If Globals.LicenseKey.CRBestWestern2 Then
                        Globals.DeviceServer.sbSend(enFNCodesToTW.UpdateRate1Day, CStr(mdsFroRes.Tables("Reservation").Rows(0).Item("ResID")))
                        Globals.DeviceServer.MySleep(500)
                    End If
                    If Globals.LicenseKey.CRWindSurfer Then
                        Globals.DeviceServer.sbSendWI(enFNCodesToWI.UpdateWYPRate, CStr(mdsFroRes.Tables("Reservation").Rows(0).Item("ResID")))
                        Globals.DeviceServer.MySleep(500)
                    End If
                    If Globals.LicenseKey.DigitalAlchemy Then
                        Globals.DeviceServer.sbSendDA(enFNCodesToDA.sbSendResDt1_Fro, CStr(mdsFroRes.Tables("Reservation").Rows(0).Item("ResID")))
                    End If
                    If Globals.LicenseKey.Cendyn Then
                        Globals.DeviceServer.sbSendCD(enFNCodesToCD.FRO_RES, CStr(mdsFroRes.Tables("Reservation").Rows(0).Item("ResID")))
                    End If


                    ' mdsFroRes has not been reloaded yet, so these are still the pre-move dates.
                    Dim datOldArrival As Date = CDate(mdsFroRes.Tables("Reservation").Rows(0).Item("ArrivalDate"))
                    Dim datOldDeparture As Date = CDate(mdsFroRes.Tables("Reservation").Rows(0).Item("DepartureDate"))
                    Dim inOldRoomTypeID As Integer = CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("RoomTypeID"))
                    ' Ranges end one day before departure because the departure night is not
                    ' occupied. A stay of the 10th to the 15th refreshes the 10th to the 14th, and
                    ' after a move by 3 the 13th to the 17th.
                    Reservation.OpenCloseRoomType(datOldArrival, datOldDeparture.AddDays(-1), inOldRoomTypeID)
                    Reservation.UpDownTier(datOldArrival, datOldDeparture.AddDays(-1), inOldRoomTypeID)

                    Reservation.OpenCloseRoomType(DateAdd(DateInterval.Day, offset, datOldArrival), DateAdd(DateInterval.Day, offset, datOldDeparture).AddDays(-1), inOldRoomTypeID)
                    Reservation.UpDownTier(DateAdd(DateInterval.Day, offset, datOldArrival), DateAdd(DateInterval.Day, offset, datOldDeparture).AddDays(-1), inOldRoomTypeID)
                    ' Reloading refreshes mdsFroRes and the text boxes with the moved dates.
                    LoadReservationByID()
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    Refresh()


                End If

            End If

        Catch ex As Exception
            ' Empty messages, such as the one thrown after a failed minimum-stay check, are
            ' suppressed here.
            If ex.Message <> "" Then
                MsgBox(ex.Message)
            End If
        Finally
            ' frmNew is still Nothing when the status check throws, so Dispose is guarded.
            If frmNew IsNot Nothing Then frmNew.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Returns False when the nights newly added by the move are unavailable, or when any exception
    ''' occurs. Nights shared by the old and new stays are not rechecked.
    ''' </summary>
    Private Function CheckOffsetAvail(ByVal datNewArrivalDate As Date) As Boolean
        Dim offset As Integer = 0
        CheckOffsetAvail = True

        Try
            Reservation.OverridePassword()
            Dim datArrival As Date = mdsFroRes.Tables("Reservation").Rows(0).Item("ArrivalDate")
            offset = DateDiff(DateInterval.Day, datArrival, datNewArrivalDate)
            Dim datDeparture As Date = mdsFroRes.Tables("Reservation").Rows(0).Item("DepartureDate")
            Dim datOverURReturnDate As Date = DateAdd(DateInterval.Day, offset, datDeparture)
            Dim datCheckAvailStart As Date
            Dim datCheckAvailEnd As Date
            ' Moving earlier checks from the new arrival up to the day before the old arrival or
            ' the new departure, whichever comes first. For a stay of the 10th to the 15th moved
            ' to the 7th (departure the 12th), the 7th to the 9th is checked. Moved to the 3rd
            ' (departure the 8th), the 3rd to the 7th is checked.
            If datNewArrivalDate.Date < datArrival.Date Then
                datCheckAvailStart = datNewArrivalDate
                If datOverURReturnDate <= datArrival.Date Then
                    datCheckAvailEnd = DateAdd(DateInterval.Day, -1, datOverURReturnDate.Date)
                Else
                    datCheckAvailEnd = DateAdd(DateInterval.Day, -1, datArrival.Date)
                End If
            Else
                ' Moving later checks up to the night before the new departure, starting at the
                ' old departure while the stays overlap. For the 10th to the 15th moved to the
                ' 13th, the 15th to the 17th is checked. Moved to the 20th, the 20th to the 24th
                ' is checked.
                datCheckAvailEnd = DateAdd(DateInterval.Day, -1, datOverURReturnDate.Date)
                If datNewArrivalDate < datDeparture Then
                    datCheckAvailStart = datDeparture
                Else
                    datCheckAvailStart = datNewArrivalDate
                End If
            End If
            Dim inDiscountCodeDayID As Integer
            ' Missing day and weekend discount code IDs are passed as 0.
            If Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("DiscountCodeDayID")) Then
                inDiscountCodeDayID = CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("DiscountCodeDayID"))
            Else
                inDiscountCodeDayID = 0
            End If
            Dim inDiscountCodeWkndID As Integer
            If Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("DiscountCodeWkndID")) Then
                inDiscountCodeWkndID = CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("DiscountCodeWkndID"))
            Else
                inDiscountCodeWkndID = 0
            End If
            ' The day after the last night to check is passed as the end date.
            If Not CheckAvailabilityBeforeUpdate(datCheckAvailStart, DateAdd(DateInterval.Day, 1, datCheckAvailEnd), CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("RoomTypeID")), 0, 0, inDiscountCodeDayID, inDiscountCodeWkndID, False) Then
                CheckOffsetAvail = False
            End If
        Catch ex As Exception
            ' The error is shown and the move is treated as unavailable, so btnNewArrival_Click
            ' does nothing further.
            MsgBox(ex.Message)
            CheckOffsetAvail = False
        End Try


    End Function

    ''' <summary>
    ''' Voids the deposit or refund selected in grdDeposit after status, permission, refund and
    ''' check guards. Every rejection shows a message and leaves without changes.
    ''' </summary>
    Private Sub btnVoid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoid.Click
        Dim dtmTransTS As Date
        Dim dt2XXXX, dtAcct, dtKids As DataTable
        Dim drTransLog, drAcct As DataRow
        Dim blnCreditCard As Boolean = False
        Dim blnCanVoid As Boolean = False

        ' Only HOLD and GUARANTEED reservations may void deposits. Every other status gets a
        ' message.
        Select Case CType(mdsFroRes.Tables("Reservation").Rows(0).Item("ResStatusID"), ReservationStatus)
            Case ReservationStatus.HOLD, ReservationStatus.GUARANTEED
                ' Column 5 of the selected row must read DEPOSIT or REFUND. Column 14 supplies the
                ' transaction log ID used to look up the entry.
                If grdDeposit.RowSel > 0 AndAlso (grdDeposit.Item(grdDeposit.RowSel, 5) = m_sMsg_0x4004a7c4_DEPOSIT OrElse grdDeposit.Item(grdDeposit.RowSel, 5) = m_sMsg_0x056131a4_REFUND) Then
                    dt2XXXX = Cashiering.GetTransLog(CInt(grdDeposit.Item(grdDeposit.RowSel, 14)))
                    If Not dt2XXXX Is Nothing Then
                        If dt2XXXX.Rows.Count > 0 Then
                            If Not IsDBNull(dt2XXXX.Rows(0).Item("AcctCodeID")) Then
                                dtAcct = Globals.Tables.AccountingCode(" Where AcctCodeID = " & CStr(CInt(dt2XXXX.Rows(0).Item("AcctCodeID"))))
                                If Not dtAcct Is Nothing Then
                                    If dtAcct.Rows.Count > 0 Then
                                        drAcct = dtAcct.Rows(0)
                                        ' The first matching rule wins. Employee ID 1 can always
                                        ' void. System codes are blocked before AllowVoid is
                                        ' checked, and AllowVoidSup applies only to supervisors.
                                        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
                                            blnCanVoid = True
                                        ElseIf CType(drAcct.Item("IsSystemCode"), Boolean) = True Then
                                            blnCanVoid = False
                                        ElseIf CType(drAcct.Item("AllowVoid"), Boolean) = True Then
                                            blnCanVoid = True
                                        ElseIf CType(drAcct.Item("AllowVoidSup"), Boolean) = True AndAlso Globals.VM_EmpLogIn.Supervisor Then
                                            blnCanVoid = True
                                        Else
                                            blnCanVoid = False
                                        End If
                                        If Not blnCanVoid Then 'CAN NOT VOID ACCT CODE
                                            MsgBox(m_sMsg_This_Accounting_Code_can_not_be_Voided)
                                        Else

                                            ' This account type and posting type combination sends
                                            ' the void through the card authorization helper
                                            ' instead of VoidTransLog.
                                            If CType(drAcct.Item("AcctTypeID"), Integer) = 2 AndAlso CType(drAcct.Item("AcctPostingTypeID"), Integer) = 16 Then
                                                blnCreditCard = True
                                            End If
                                            drTransLog = dt2XXXX.Rows(0)
                                            If CType(drTransLog.Item("Void"), Boolean) Then
                                                MsgBox(m_sMsg_Deposit_has_already_been_Voided)
                                            Else
                                                ' Non-tax child rows on the transaction mean a
                                                ' refund was already posted against it. The jump to
                                                ' Cont leaves without voiding.
                                                dtKids = Cashiering.GetChildNonTaxes(CInt(drTransLog.Item("CashTransLogID")))
                                                If Not dtKids Is Nothing Then
                                                    If dtKids.Rows.Count > 0 Then 'Children but Taxes
                                                        'Nailed them with refund. 
                                                        MsgBox(m_sMsg_Refund_has_already_been_given_on_this_Deposit)
                                                        GoTo Cont
                                                    End If
                                                End If

                                                ' A void is also refused when a check exists for the
                                                ' transaction.
                                                If BelroVan.Business.Cashiering.NumberCheckExistsByTransLogID(CInt(drTransLog.Item("CashTransLogID"))) Then
                                                    MsgBox(m_sMsg_Cannot_Void_Check_Exists_for_Owner)
                                                    GoTo Cont
                                                End If


                                                ' One accounting timestamp is shared by whichever
                                                ' void path runs.
                                                dtmTransTS = Utility.AccountingTimeStamp()
                                                If blnCreditCard Then
                                                    Try
                                                        ' A settled card payment stops the void with a
                                                        ' message. Other exceptions are not caught in this
                                                        ' method.
                                                        CreditCard.ResAdvDepVoidHelperProcessCcAuths(dt2XXXX, dtmTransTS)
                                                    Catch ex As CreditCard.AlreadySettledException
                                                        MsgBox(m_sMsg_Cannot_Void_Settled_Credit_or_Debit_Card_Payments)
                                                        GoTo Cont
                                                    End Try
                                                Else
                                                    Dim strVoidReason As String = ""
                                                    Dim VoidReasonForm As frmFroCasDetVdR
                                                    VoidReasonForm = New frmFroCasDetVdR()
                                                    ' If the reason dialog is cancelled, the void still
                                                    ' goes ahead with an empty reason.
                                                    If VoidReasonForm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                                                        strVoidReason = VoidReasonForm.VoidReason
                                                    End If
                                                    VoidReasonForm.Dispose()
                                                    Cashiering.VoidTransLog(CInt(drTransLog.Item("CashTransLogID")), dtmTransTS, Globals.VM_EmpLogIn.EmployeeID, strVoidReason)
                                                End If
                                                ' Runs after either void path, once the transaction
                                                ' has been voided.
                                                BelroVan.Business.Cashiering.OverrideOnOwnerHistoryDetail(CInt(drTransLog.Item("CashTransLogID")), 0, 1)

                                                CheckForTW_Change()

                                                If Globals.LicenseKey.CRWindSurfer Then
                                                    If Reservation.SendResToWindSurfer Then
                                                        CheckForWI_Change()
                                                    End If
                                                End If

                                                ' Reloading refreshes the reservation and rebuilds
                                                ' the deposit grid so the voided row shows its new
                                                ' state.
                                                LoadReservationByID()
                                                LoadDepositDetail()

                                            End If
                                        End If 'CAN NOT VOID ACCT CODE
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    MsgBox(m_sMsg_Can_only_Void_Deposits)
                End If
                Exit Sub
            Case Else
                MsgBox(m_sMsg_Can_only_Void_Deposits_when_Status_is_HOLD_or_GUARANTEED)
                Exit Sub
        End Select
' Reached only through the GoTo jumps that abandon a void.
Cont:
        Exit Sub
    End Sub

    ''' <summary>
    ''' Updates the selected activity ID on grid selection changes, but not while mblnSettingupGrid
    ''' is set during grid setup. Any exception is ignored.
    ''' </summary>
    Private Sub grdActivities_AfterRowColChange(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdActivities.AfterRowColChange
        'set the activityID
        Try
            If Not mblnSettingupGrid Then
                SetActivityID()
            End If
        Catch ex As Exception
        End Try

    End Sub
End Class
