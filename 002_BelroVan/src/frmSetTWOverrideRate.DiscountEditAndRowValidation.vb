Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports VB = Microsoft.VisualBasic

Partial Public Class frmSetTWOverrideRate
    Inherits System.Windows.Forms.Form

    Private Sub grdDiscounts_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdDiscounts.AfterEdit

        Dim sValue As String
        ' This view is built fresh for each edit, so its filters never affect other views of
        ' m_dtRT.
        Dim dvTWOR As New DataView(m_dtRT)

        ' Edits are only processed when the form is not loading and the selected day is no more
        ' than one month before the audit date. For older days the cell keeps what was typed, but
        ' nothing is validated or written back to m_dvPC.
        If Not m_bLoading AndAlso DateTime.Compare(m_SelectedDate, m_AuditDate.AddMonths(-1)) >= 0 Then
            'only if a roomtype has been selected
            If m_Selected_RTID > 0 Then
                'set drop down values when discount code is selected
                'validate to make sure the room type rates are set before selecting a discount code
                Dim dvRow As DataRowView
                ' This runs for an edit in any column, not just the checkbox. While the row is
                ' checked, the room type must have a non-zero RatePerOne on the selected day, or
                ' the row is unchecked and the edit cancelled. If no rate row matches the filter,
                ' the check passes.
                If CBool((grdDiscounts(e.Row, 0))) Then
                    'get the rate info for the row's Room type and determine if all rates are filled in
                    dvTWOR.RowStateFilter = DataViewRowState.CurrentRows
                    ' The time part of m_SelectedDate is dropped. Only rate rows stored for that
                    ' date with no time part match.
                    dvTWOR.RowFilter = "AvailDate = #" & m_SelectedDate.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# AND RoomTypeID=" & m_Selected_RTID
                    For Each dvRow In dvTWOR
                        If IsDBNull(dvRow("RatePerOne")) OrElse CDec(dvRow("RatePerOne")) = 0 Then
                            grdDiscounts(e.Row, 0) = False
                            MsgBox(m_sMsg_42_Must_first_enter_peak_rates_for_Room_Ty)
                            e.Cancel = True
                            Return
                        End If
                    Next
                End If

                If (e.Col = 0) Then
                    'check that a discount is okay to be applied
                    If LicenseKey.CRZalriTro2 AndAlso CBool(grdDiscounts(e.Row, 0)) AndAlso TwoWay.GetTWPlanCodeByDCID(CInt(grdDiscounts(e.Row, 3))) <> "" Then
                        Dim intVMSeasonID As Integer = TwoWay.VMSeasonIDFromDate(m_SelectedDate)
                        If TwoWay.GetActiveTWPlanCodeByDCID(CInt(grdDiscounts(e.Row, 3)), intVMSeasonID, CInt(grdDiscounts(e.Row, 4))) = "" Then
                            MsgBox(m_sMsg_28_Cannot_select_discount_code & ControlChars.NewLine & ControlChars.NewLine & m_sMsg_72_Discount_Code_is_not_selected_in_the_B, MsgBoxStyle.Information, Me.m_sMsg_7_Warning)
                            Me.grdDiscounts(e.Row, 0) = False
                            e.Cancel = True
                            Return
                        End If
                    End If

                    If CBool((grdDiscounts(e.Row, 0))) Then 'default the rate based on the discount or code amount etc...
                        ' Column 3 holds the DiscountCodeID and column 4 the RoomTypeID. These are
                        ' also used to match rows in m_dvPC below.
                        Dim dtDiscountCode As DataTable = Cashiering.GetDiscountCode(grdDiscounts(e.Row, 3)) 'DiscountCodeID as record pointer
                        If Not dtDiscountCode Is Nothing AndAlso dtDiscountCode.Rows.Count > 0 Then

                            Dim decPercent As Decimal
                            Dim decAmount As Decimal

                            ' A missing percentage or amount is treated as zero.
                            If Not IsDBNull(dtDiscountCode.Rows(0).Item("DiscountPercentage")) Then
                                decPercent = dtDiscountCode.Rows(0).Item("DiscountPercentage")
                            Else
                                decPercent = 0
                            End If
                            If Not IsDBNull(dtDiscountCode.Rows(0).Item("DiscountAmount")) Then
                                decAmount = dtDiscountCode.Rows(0).Item("DiscountAmount")
                            Else
                                decAmount = 0
                            End If


                            If IsDBNull(dtDiscountCode.Rows(0).Item("DiscountTypeID")) = False Then
                                ' Discount types other than these three leave the rate cells
                                ' unchanged.
                                Select Case CType(dtDiscountCode.Rows(0).Item("DiscountTypeID"), enDiscountType)

                                    'Fixed rate: we have up to six rates and there should only every be one discount code for a fixed room type
                                    Case enDiscountType.Fixed_Rate
                                        Dim dtYieldSeasonalDiscount As DataTable
                                        Dim drSeasonalDiscount As DataRow
                                        ' The seasonal rates come from the selected day, the room
                                        ' type and the discount code. Only the first returned row
                                        ' is used.
                                        dtYieldSeasonalDiscount = Cashiering.GetYieldSeasonalDiscount(Me.m_SelectedDate, Me.m_Selected_RTID, dtDiscountCode.Rows(0).Item("DiscountCodeID"))
                                        'If there is not one record int he seasonal discount you have a major problem!
                                        'fill the rates
                                        If Not dtYieldSeasonalDiscount Is Nothing AndAlso dtYieldSeasonalDiscount.Rows.Count > 0 Then
                                            drSeasonalDiscount = dtYieldSeasonalDiscount.Rows(0)
                                            ' Only non-zero seasonal rates overwrite the grid.
                                            ' Cells for zero rates keep whatever they held.
                                            If CDec(drSeasonalDiscount("RatePerOne")) <> 0 Then
                                                grdDiscounts(e.Row, 7) = FormatRate(drSeasonalDiscount("RatePerOne"), True)
                                            End If
                                            If CDec(drSeasonalDiscount("RatePerTwo")) <> 0 Then
                                                grdDiscounts(e.Row, 8) = FormatRate(drSeasonalDiscount("RatePerTwo"), True)
                                            End If
                                            If CDec(drSeasonalDiscount("RatePerThree")) <> 0 Then
                                                grdDiscounts(e.Row, 9) = FormatRate(drSeasonalDiscount("RatePerThree"), True)
                                            End If
                                            If CDec(drSeasonalDiscount("RatePerFour")) <> 0 Then
                                                grdDiscounts(e.Row, 10) = FormatRate(drSeasonalDiscount("RatePerFour"), True)
                                            End If
                                            If CDec(drSeasonalDiscount("RatePerFive")) <> 0 Then
                                                grdDiscounts(e.Row, 11) = FormatRate(drSeasonalDiscount("RatePerFive"), True)
                                            End If
                                            If CDec(drSeasonalDiscount("RatePerSix")) <> 0 Then
                                                grdDiscounts(e.Row, 12) = FormatRate(drSeasonalDiscount("RatePerSix"), True)
                                            End If
                                        End If

                                    'Percentage: there is only a percent in the dicountcode record 
                                    Case enDiscountType.Percentage
                                        ' The default percentage is only filled when the cell
                                        ' reads as zero. A value the user entered earlier survives
                                        ' re-checking the row.
                                        If ExtractRate(grdDiscounts(e.Row, 5)) = 0 Then
                                            'set the percent in dropdown 5
                                            grdDiscounts(e.Row, 5) = FormatRate(decPercent)
                                        End If

                                    'Flat amount: there is only an amount in the dicount code record 
                                    Case enDiscountType.Amount
                                        ' Same rule as the percentage: an existing non-zero amount
                                        ' is kept.
                                        If ExtractRate(grdDiscounts(e.Row, 6)) = 0 Then
                                            'set the amount in dropdown 6
                                            grdDiscounts(e.Row, 6) = FormatRate(decAmount, True)
                                        End If
                                End Select
                            End If
                        End If
                    Else
                        'set all process rates to zero... unless manually changed
                        grdDiscounts(e.Row, 5) = "" 'percentage
                        grdDiscounts(e.Row, 6) = "" 'Flat rate
                        grdDiscounts(e.Row, 7) = ""
                        grdDiscounts(e.Row, 8) = ""
                        grdDiscounts(e.Row, 9) = ""
                        grdDiscounts(e.Row, 10) = ""
                        grdDiscounts(e.Row, 11) = ""
                        grdDiscounts(e.Row, 12) = ""
                    End If

                End If
                'set the changed flag
                grdDiscounts(e.Row, 13) = True
                'set the form control Changes made!
                bChangesMade = True

                Select Case e.Col
                    ' Only these columns are validated and persisted. Edits to other columns set
                    ' the changed flags but write nothing.
                    Case 0, 5, 6, 7, 8, 9, 10, 11, 12

                        ' This is only a warning. The edit is still validated and written to
                        ' m_dvPC.
                        If Not CBool(grdDiscounts(e.Row, 1)) Then
                            MsgBox(m_sMsg_40_Must_select_discount_code_to_save_entry)
                        End If

                        ' Leading and trailing spaces are ignored, so a cell holding only blanks
                        ' counts as empty.
                        sValue = VB.Trim(grdDiscounts(e.Row, e.Col))

                        'parameter e.col-1 is the offset by 1 since column 0 is the checkmark
                        Select Case e.Col
                            Case 5
                                If sValue <> "" _
                                        AndAlso Reservation.GetDiscountTypeByID(grdDiscounts(e.Row, 3)) <> enDiscountType.Percentage Then
                                    grdDiscounts(e.Row, e.Col) = ""
                                    MsgBox(m_sMsg_58_Can_only_enter_Percentage_for_Discount_)
                                    e.Cancel = True
                                    Return
                                End If

                            Case 6
                                If sValue <> "" _
                                       AndAlso Reservation.GetDiscountTypeByID(grdDiscounts(e.Row, 3)) <> enDiscountType.Amount Then
                                    grdDiscounts(e.Row, e.Col) = ""
                                    MsgBox(m_sMsg_60_Can_only_enter_Flat_Amount_for_Discount)
                                    e.Cancel = True
                                    Return
                                End If

                            Case 7, 8, 9, 10, 11, 12
                                If sValue <> "" Then
                                    Dim sMsg As String = ""
                                    If Reservation.GetDiscountTypeByID(grdDiscounts(e.Row, 3)) <> enDiscountType.Fixed_Rate Then
                                        sMsg = m_sMsg_67_Can_only_enter_Override_Rates_for_Disco
                                    Else
                                        ' An override rate must be numeric and greater than zero.
                                        ' Zero or text shows the invalid-rate message, which the
                                        ' user may still accept with OK.
                                        If IsNumeric(sValue) AndAlso CType(sValue, Decimal) > 0 Then
                                            If mdecPrevRate = 0 Then mdecPrevRate = CDec(sValue)
                                            ' The new rate is checked against mdecPrevRate. If
                                            ' there is no previous rate yet, it is seeded with the
                                            ' entered value, so the first entry is compared with
                                            ' itself (enter 120 with no previous rate and 120 is
                                            ' checked against 120).
                                            Select Case Business.Management.ValidateRateLimits(grdDiscounts(e.Row, e.Col), mdecPrevRate)
                                                Case Business.Management.enRateValidResult.AmountIsGreater : sMsg = m_sMsg_Amount_IsGreaterThan_Fixed_Exception_Limit
                                                Case Business.Management.enRateValidResult.AmountIsLess : sMsg = m_sMsg_Amount_IsLessThan_Fixed_Exception_Limit
                                                Case Business.Management.enRateValidResult.AmountHasChanged : sMsg = m_sMsg_Amount_HasChangedMoreThan_Fixed_Exception_
                                                Case Business.Management.enRateValidResult.AmountIsValid : sMsg = ""
                                            End Select
                                        Else
                                            sMsg = m_sMsg_27_Invalid_Peak_Override_Rate
                                        End If
                                    End If

                                    If sMsg <> "" Then
                                        ' DefaultButton2 makes Cancel the default, so pressing
                                        ' Enter rejects the out-of-limit rate. Only an explicit OK
                                        ' keeps it.
                                        If MsgBox(sMsg, MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) <> MsgBoxResult.Ok Then
                                            ' On cancel the cell is restored to the raw
                                            ' mdecPrevRate decimal, not to a FormatRate string.
                                            grdDiscounts(e.Row, e.Col) = mdecPrevRate
                                            e.Cancel = True
                                            Return
                                        End If
                                    End If

                                End If

                        End Select

                        'update the matching rows of m_dvPC
                        m_dvPC.RowStateFilter = DataViewRowState.CurrentRows
                        ' The filter is by day only. Room type and discount code are matched in
                        ' the loop, and every matching row is updated.
                        m_dvPC.RowFilter = "AvailDate = #" & m_SelectedDate.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#"
                        For Each dvRow In m_dvPC

                            If CInt(dvRow("RoomTypeID")) = CInt(Me.grdDiscounts(e.Row, 4)) _
                                    AndAlso CInt(dvRow("DiscountCodeID")) = CInt(Me.grdDiscounts(e.Row, 3)) Then

                                dvRow.BeginEdit()

                                Select Case e.Col
                                    ' Checking or unchecking fills or clears columns 5 to 12 in
                                    ' this same event. Because of that, all of them are persisted
                                    ' here, not only the Active flag.
                                    Case 0
                                        dvRow("Active") = grdDiscounts(e.Row, e.Col)

                                        'persist the percent
                                        If grdDiscounts(e.Row, 5) <> "" Then
                                            dvRow("DiscountPercentage") = ExtractRate(grdDiscounts(e.Row, 5))
                                        Else
                                            dvRow("DiscountPercentage") = System.DBNull.Value
                                        End If

                                        'persist the flat
                                        If grdDiscounts(e.Row, 6) <> "" Then
                                            dvRow("DiscountAmount") = ExtractRate(grdDiscounts(e.Row, 6))
                                        Else
                                            dvRow("DiscountAmount") = System.DBNull.Value
                                        End If

                                        'persist the peak rates (used only with flat rate)
                                        If Not CBool(grdDiscounts(e.Row, 0)) Then
                                            dvRow("RatePerOne_WD") = System.DBNull.Value
                                            dvRow("RatePerTwo_WD") = System.DBNull.Value
                                            dvRow("RatePerThree_WD") = System.DBNull.Value
                                            dvRow("RatePerFour_WD") = System.DBNull.Value
                                            dvRow("RatePerFive_WD") = System.DBNull.Value
                                            dvRow("RatePerSix_WD") = System.DBNull.Value
                                        End If
                                        If ExtractRate(grdDiscounts(e.Row, 7)) <> 0 Then
                                            dvRow("RatePerOne_WD") = ExtractRate(grdDiscounts(e.Row, 7))
                                        End If
                                        If ExtractRate(grdDiscounts(e.Row, 8)) <> 0 Then
                                            dvRow("RatePerTwo_WD") = ExtractRate(grdDiscounts(e.Row, 8))
                                        End If
                                        If ExtractRate(grdDiscounts(e.Row, 9)) <> 0 Then
                                            dvRow("RatePerThree_WD") = ExtractRate(grdDiscounts(e.Row, 9))
                                        End If
                                        If ExtractRate(grdDiscounts(e.Row, 10)) <> 0 Then
                                            dvRow("RatePerFour_WD") = ExtractRate(grdDiscounts(e.Row, 10))
                                        End If
                                        If ExtractRate(grdDiscounts(e.Row, 11)) <> 0 Then
                                            dvRow("RatePerFive_WD") = ExtractRate(grdDiscounts(e.Row, 11))
                                        End If
                                        If ExtractRate(grdDiscounts(e.Row, 12)) <> 0 Then
                                            dvRow("RatePerSix_WD") = ExtractRate(grdDiscounts(e.Row, 12))
                                        End If

                                        'make sure the end days of week are set to the same as the work days even though the
                                        'grid cannot display the rates at this time...
                                        dvRow("RatePerOne_WE") = dvRow("RatePerOne_WD")
                                        dvRow("RatePerTwo_WE") = dvRow("RatePerTwo_WD")
                                        dvRow("RatePerThree_WE") = dvRow("RatePerThree_WD")
                                        dvRow("RatePerFour_WE") = dvRow("RatePerFour_WD")
                                        dvRow("RatePerFive_WE") = dvRow("RatePerFive_WD")
                                        dvRow("RatePerSix_WE") = dvRow("RatePerSix_WD")

                                    Case 5
                                        'percent discount dropdown
                                        dvRow("DiscountPercentage") = ExtractRate(grdDiscounts(e.Row, e.Col)) 'incase the user types it
                                        ' Round-tripping through ExtractRate and FormatRate
                                        ' normalises whatever was typed. For example, "$85" or
                                        ' "85" both end up in the grid in the same formatted form.
                                        grdDiscounts(e.Row, e.Col) = FormatRate(dvRow("DiscountPercentage")) 'format it for the grid

                                    Case 6
                                        'flat discount dropdown
                                        dvRow("DiscountAmount") = ExtractRate(grdDiscounts(e.Row, e.Col)) 'strip off the dollar sign..
                                        grdDiscounts(e.Row, e.Col) = FormatRate(dvRow("DiscountAmount"), True) 'format it for the grid

                                    Case 7
                                        'Peak override rate1
                                        dvRow("RatePerOne_WD") = ExtractRate(grdDiscounts(e.Row, e.Col)) 'strip off the dollar sign..
                                        dvRow("RatePerOne_WE") = dvRow("RatePerOne_WD") 'same rate both days
                                        grdDiscounts(e.Row, e.Col) = FormatRate(dvRow("RatePerOne_WD"), True) 'reformat it for the grid

                                    Case 8
                                        'Peak override rate2
                                        dvRow("RatePerTwo_WD") = ExtractRate(grdDiscounts(e.Row, e.Col)) 'strip off the dollar sign..
                                        dvRow("RatePerTwo_WE") = dvRow("RatePerTwo_WD") 'same rate both days
                                        grdDiscounts(e.Row, e.Col) = FormatRate(dvRow("RatePerTwo_WD"), True) 'reformat it for the grid

                                    Case 9
                                        'Peak override rate3
                                        dvRow("RatePerThree_WD") = ExtractRate(grdDiscounts(e.Row, e.Col)) 'strip off the dollar sign..
                                        dvRow("RatePerThree_WE") = dvRow("RatePerThree_WD") 'same rate both days
                                        grdDiscounts(e.Row, e.Col) = FormatRate(dvRow("RatePerThree_WD"), True) 'reformat it for the grid

                                    Case 10
                                        'Peak override rate4
                                        dvRow("RatePerFour_WD") = ExtractRate(grdDiscounts(e.Row, e.Col)) 'strip off the dollar sign..
                                        dvRow("RatePerFour_WE") = dvRow("RatePerFour_WD") 'same rate both days
                                        grdDiscounts(e.Row, e.Col) = FormatRate(dvRow("RatePerFour_WD"), True) 'reformat it for the grid

                                    Case 11
                                        'Peak override rate5
                                        dvRow("RatePerFive_WD") = ExtractRate(grdDiscounts(e.Row, e.Col)) 'strip off the dollar sign..
                                        dvRow("RatePerFive_WE") = dvRow("RatePerFive_WD") 'same rate both days
                                        grdDiscounts(e.Row, e.Col) = FormatRate(dvRow("RatePerFive_WD"), True) 'reformat it for the grid

                                    Case 12
                                        'Peak override rate6
                                        dvRow("RatePerSix_WD") = ExtractRate(grdDiscounts(e.Row, e.Col)) 'strip off the dollar sign..
                                        dvRow("RatePerSix_WE") = dvRow("RatePerSix_WD") 'same rate both days
                                        grdDiscounts(e.Row, e.Col) = FormatRate(dvRow("RatePerSix_WD"), True) 'reformat it for the grid
                                End Select

                                ' Marks the row for saving. EndEdit below commits all the changes
                                ' above as one edit.
                                dvRow("Modified") = True

                                dvRow.EndEdit()

                            End If
                        Next

                End Select

            End If
        End If

    End Sub

    Private Sub grdDiscounts_BeforeRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdDiscounts.BeforeRowColChange

        If Not m_bLoading Then
            ''somehow in VM the disctinct date change was before a grid event and since when the cursor moved to another row infragistics triggers the 
            ''destinct date event making the on leave code retrieve all the rates for all items in the grid means that all codes must have rates
            ''not sure why this is yet or caused there was something about resetting the focus to the date selector but the date selector lost focus 
            ''because of the company being added.
            If grdDiscounts.Focused AndAlso e.OldRange.r1 > 0 AndAlso grdDiscounts(e.OldRange.r1, 13) = True Then

                ' Validation runs when the cursor leaves the row or moves into column 2.
                If (e.OldRange.r1 <> e.NewRange.r1 OrElse e.NewRange.c1 = 2) Then
                    ' A checked row with invalid rates blocks the move. It is unchecked and its
                    ' changes are undone, so it cannot be left half-filled.
                    If CBool(grdDiscounts(e.OldRange.r1, 0)) AndAlso Not AllRatesForLineValid(e.OldRange.r1) Then
                        m_bInvalidRow = True
                        e.Cancel = True
                        grdDiscounts(e.OldRange.r1, 0) = False
                        UndoRowChanges(e.OldRange.r1)
                        Exit Sub
                    Else
                        m_bInvalidRow = False
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Leave cannot be cancelled. An invalid checked row is undone instead of keeping focus. Unlike
    ''' BeforeRowColChange, this does not require the change flag.
    ''' </summary>
    Private Sub grdDiscounts_Leave(sender As Object, e As System.EventArgs) Handles grdDiscounts.Leave

        If grdDiscounts.Row > 0 AndAlso CBool(grdDiscounts(grdDiscounts.Row, 0)) Then
            If Not AllRatesForLineValid(grdDiscounts.Row) Then
                m_bInvalidRow = True
                UndoRowChanges(grdDiscounts.Row)
            End If
        End If
    End Sub
End Class
