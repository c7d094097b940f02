' Handles edits to the adult count on an existing reservation: it checks the input, asks for
' confirmation when the booking is prepaid, writes the new count and calls UpdateTables, then
' compares the nightly rate rows before and after the change. The order of steps matters.
' dtOrigRates is read before the count is written and dtCompRates after UpdateTables. The user's
' answer then decides whether the original rates are copied back or the overrides are cleared.
' Finally the rows are saved, discounts and rate info are refreshed, changes are logged, and the
' reservation is reloaded. Option Compare Text makes the string comparisons here case-insensitive.
Option Compare Text

Imports BelroVan.Common.DBUtility.Calendar
Imports BelroVan.Business
Imports BelroVan.Business.VMEnum
Imports BelroVan.Business.Config
Imports BelroVan.Business.Calendar
Imports BelroVan.Business.Utility
Imports BelroVan.Controls
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Data
Imports BelroVan.Data.Common
Imports FluentValidation

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form

#Region "  Class Variables  "



#End Region

    ''' <summary>
    ''' e.Cancel is never set, so focus always moves on. A bad count is only reverted by the prompt
    ''' branch or the Catch block; otherwise the change is simply not applied.
    ''' </summary>
    Private Sub txtAdults_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAdults.Validating
        ' Nothing runs until bLoaded is true. The long condition also requires a positive numeric
        ' count, both dates, a selected room type with a value of at least 1, and a nonzero
        ' gResID.
        If bLoaded Then
            'Check to make sure the Adult Count is valid first
            If txtAdults.Text <> "" AndAlso IsNumeric(txtAdults.Text) AndAlso CInt(txtAdults.Text) > 0 AndAlso txtArrival.Text <> "" AndAlso txtDeparture.Text <> "" AndAlso cboRoomType.SelectedIndex <> -1 AndAlso gResID <> 0 AndAlso Not cboRoomType.SelectedValue < 1 Then
                'Trap incase User changes the Adult Count to something invalid
                Try
                    Cursor.Current = Cursors.WaitCursor

                    If gResID <> 0 Then
                        'If the Adult Count stayed the same as before, then do nothing and exit sub
                        If mdsFroRes.Tables("Reservation").Rows.Count > 0 AndAlso mdsFroRes.Tables("Reservation").Rows(0).Item("Adults") = CInt(txtAdults.Text) Then Exit Sub
                    End If

                    'Check to see if the User wants to Change the Adult Count for the given Reservation that has already been Prepaid
                    'If they say "Yes" (to the message), let the Change go through and exit the Sub.
                    'If they say "No" (to the message), set the Adult Count back to the previous value and exit the Sub with out any changes.
                    If Globals.LicenseKey.CRZalriTro2 AndAlso mdsFroRes.Tables("Reservation").Rows.Count > 0 AndAlso CBool(mdsFroRes.Tables("Reservation").Rows(0).Item("CRS_PREPAID")) AndAlso MsgBox(m_sMsg_0x4e2d993f_Payment_has_already_been_paid_t, MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                        ' The prompt was declined, so the box is restored to the stored adult
                        ' count, or to "2" when that column is DBNull.
                        If gResID <> 0 AndAlso Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("Adults")) Then
                            txtAdults.Text = mdsFroRes.Tables("Reservation").Rows(0).Item("Adults")
                        Else
                            txtAdults.Text = "2"
                        End If

                        Exit Sub
                    End If

                    Dim dtOrigRates As DataTable = Reservation.GetResRateTierLevels(gResID)
                    ' The old value is read from the row here, so this call has to come before the
                    ' row is overwritten on the next line.
                    Call AddNewModDetailRow("Adults", mdsFroRes.Tables("Reservation").Rows(0).Item("Adults"), txtAdults.Text, 0)
                    mdsFroRes.Tables("Reservation").Rows(0).Item("Adults") = CInt(txtAdults.Text)
                    UpdateTables(True, True, True)

                    Dim intAns As MsgBoxResult
                    Dim bFound As Boolean = False

                    Dim i As Integer
                    ' This is read after UpdateTables, so it reflects the reservation with the new
                    ' adult count.
                    Dim dtCompRates As DataTable = Reservation.GetResRateTierLevels(gResID)
                    ' bFound becomes true if any original night has a positive OverRideRate. It
                    ' chooses which of the two prompts is shown and whether overrides are copied
                    ' back.
                    For i = 0 To dtOrigRates.Rows.Count - 1
                        If dtOrigRates.Rows(i).Item("OverRideRate") > 0 Then
                            bFound = True
                            Exit For
                        End If
                    Next
                    ' The normal cursor is restored while the message box waits for an answer.
                    Cursor.Current = Cursors.Default

                    If bFound Then
                        intAns = MsgBox(m_sMsg_Change_of_Num_of_Adults_may_cause_Rates_to_change_Wish_to_keep_the_OverRide_Rate, MsgBoxStyle.YesNo, m_sMsg_Rate_Changes)
                    Else
                        intAns = MsgBox(m_sMsg_Change_of_Num_of_Adults_may_cause_Rates_to_change_Wish_to_keep_the_Tier_Level, MsgBoxStyle.YesNo, m_sMsg_Rate_Changes)
                    End If

                    Cursor.Current = Cursors.WaitCursor
                    Me.Refresh()
                    ' Yes restores the original per-night values onto the recalculated rows,
                    ' matched by TierDate.
                    If intAns = MsgBoxResult.Yes Then
                        For i = 0 To dtCompRates.Rows.Count - 1
                            ' Nights are matched by date through a DataTable.Select date literal,
                            ' e.g. 5 March 2024 becomes #03/05/2024#. Nights with no match keep the
                            ' recalculated values.
                            Dim drOld() As DataRow = dtOrigRates.Select("TierDate = #" & CDate(dtCompRates.Rows(i).Item("TierDate")).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
                            Dim dTierDate As Date = CDate(dtCompRates.Rows(i).Item("TierDate"))
                            If drOld.Length > 0 Then
                                ' OverRideRate is copied only when some original night had one;
                                ' RoomRate and the discount fields are copied whenever a date
                                ' matches.
                                If bFound Then
                                    dtCompRates.Rows(i).Item("OverRideRate") = drOld(0).Item("OverRideRate")
                                End If
                                dtCompRates.Rows(i).Item("RoomRate") = drOld(0).Item("RoomRate")

                                ' The RoomRateID to store is resolved by GetRoomRateID from both
                                ' the old and the new ID for that night's date.
                                Dim lRoomRateID As Integer = Reservation.GetRoomRateID(drOld(0).Item("RoomRateID"), dtCompRates.Rows(i).Item("RoomRateID"), dTierDate)
                                dtCompRates.Rows(i).Item("RoomRateID") = lRoomRateID

                                dtCompRates.Rows(i).Item("DiscountCodeID") = drOld(0).Item("DiscountCodeID")
                                dtCompRates.Rows(i).Item("DiscountPercentage") = drOld(0).Item("DiscountPercentage")
                                dtCompRates.Rows(i).Item("DiscountAmount") = drOld(0).Item("DiscountAmount")
                            End If
                        Next
                    Else
                        ' For a group with an allocation row, nights outside the half-open range
                        ' from ArrivalDate up to, but not including, DepartureDate lose their
                        ' override. For example, with an allocation from the 10th to the 13th,
                        ' nights on the 9th and the 13th are cleared, while the 10th to the 12th
                        ' keep theirs.
                        If gResGroupID <> 0 AndAlso Not mdsFroGro Is Nothing AndAlso mdsFroGro.Tables("GroupAllocation").Rows.Count > 0 Then
                            For i = 0 To dtCompRates.Rows.Count - 1
                                'If outside of the Allocation Date Range, Clear the Overrides
                                If CDate(dtCompRates.Rows(i).Item("TierDate")) < CDate(mdsFroGro.Tables("GroupAllocation").Rows(0).Item("ArrivalDate")) OrElse CDate(dtCompRates.Rows(i).Item("TierDate")) >= CDate(mdsFroGro.Tables("GroupAllocation").Rows(0).Item("DepartureDate")) Then
                                    dtCompRates.Rows(i).Item("OverRideRate") = 0
                                End If
                            Next
                        Else
                            ' Without a group allocation, nights on or after maDate.Date are
                            ' cleared and earlier nights keep their override.
                            For i = 0 To dtCompRates.Rows.Count - 1
                                'If outside current Date, Clear the Overrides
                                If CDate(dtCompRates.Rows(i).Item("TierDate")) >= maDate.Date Then dtCompRates.Rows(i).Item("OverRideRate") = 0
                            Next
                        End If
                    End If

                    ' The adjusted nightly rows are saved before the discount and rate refreshes
                    ' that follow.
                    Call Reservation.UpdateDataTable(dtCompRates)

                    ' This is called once for the cboDCodeWk selection with False and once for
                    ' cboDCodeWknd with True.
                    Call UpdateDiscountOverrides(cboDCodeWk.SelectedValue, cboRoomType.SelectedValue, False)
                    Call UpdateDiscountOverrides(cboDCodeWknd.SelectedValue, cboRoomType.SelectedValue, True)

                    Call UpdateRateInfo()

                    ' Rate differences are written to the modification log only when the user did
                    ' not answer Yes.
                    If intAns <> MsgBoxResult.Yes Then
                        Call AddRatesModLog(dtOrigRates, dtCompRates)
                        Call Reservation.UpdateModLog(mdsFroRes.Tables("ResModLog"))
                    End If

                    If gResID <> 0 Then
                        Call CheckForTW_Change()

                        If Globals.LicenseKey.CRWindSurfer AndAlso Reservation.SendResToWindSurfer Then
                            Call CheckForWI_Change()
                        End If

                        ' The reservation is reloaded so the form shows the saved state.
                        Call LoadReservationByID()
                    End If

                Catch exError As Exception
                    Cursor.Current = Cursors.Default
                    MsgBox(exError.Message)
                    ' On any error the box is reset to the stored count, or to "2" when that
                    ' column is DBNull.
                    If gResID <> 0 AndAlso Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("Adults")) Then
                        txtAdults.Text = mdsFroRes.Tables("Reservation").Rows(0).Item("Adults")
                    Else
                        txtAdults.Text = "2"
                    End If
                Finally
                    ' This also runs on the Exit Sub paths inside the Try, so the wait cursor
                    ' never stays on.
                    Cursor.Current = Cursors.Default
                End Try
            End If
        End If

    End Sub

End Class
