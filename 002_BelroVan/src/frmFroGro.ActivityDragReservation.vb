' Turns a mouse drag across the activity-detail grid into reservation detail records for the
' activity selected in grdActivities, using the group's GroupAllocation status and form-level
' state such as maArrayDateCol, miColBegin, m_intActivityID and gGroupID. The handler first
' refuses canceled or checked-out groups, selections outside the slot cells, past dates, Open
' Times selections shorter than the minimum rental, and activities the selected row marks as not
' allowed for credit-card payment. A first pass over the selected cells queries availability and
' existing reservations to build a single yes/no question. After the user confirms, a second pass
' re-checks each cell, derives counts and amounts from the activity row, and saves through
' Activity.SaveResActivityDetail. When anything was saved, the reservation, activity and detail
' grids are reloaded and the balance is recalculated. Option Compare Text makes every string
' comparison below, such as "Open Times" or "12:00 AM", case-insensitive.
Option Compare Text

#Region "Imports"

Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Resources
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business.Constants
Imports BelroVan.Business.Globals
Imports BelroVan.Business

#End Region

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

#Region "Group Allocation Methods"

    ''' <summary>
    ''' Purpose:    Handles mouse up
    ''' </summary>
    ''' 
    Private Sub grdActivityDetails_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdActivityDetails.MouseUp
        ' Becomes True as soon as a cell reaches the save step. Every early exit after that point
        ' checks it, so grids saved earlier in the drag are reloaded and the balance is
        ' recalculated.
        Dim blnFlage As Boolean
        Dim rgRange As C1.Win.C1FlexGrid.CellRange
        ' liBegin and liEnd are the first and last selected day columns. tpt and tst are added
        ' together to give the number a non-Item cell must show before it counts as fully
        ' available.
        Dim liBegin As Integer, liEnd As Integer, tpt As Integer, tst As Integer
        ' Both values come from the selected activity row (columns 11 and 13) and stay 0 when the
        ' cell is blank. They drive the minimum-rental check and the Open Times amount.
        Dim liMinRental As Integer, liSlotTime As Integer
        Dim strStartTime As String
        Dim strEndTime As String
        ' These five values come from activity-row columns 8, 9, 10, 14 and 12, and each stays 0
        ' when blank. dTotaltime > 0 sends the activity down the same path as Open Times, and
        ' dQunatity > 0 chooses between the single-amount and split-count save forms.
        Dim dQunatity As Double
        Dim dStarttime As Double
        Dim dEndtime As Double
        Dim dTotaltime As Double
        Dim dPrice As Double
        Dim strActivityCode As String = ""
        Dim dtmRangeStartDate As Date
        Dim dtmRangeEndDate As Date

        ' Per-save values handed to SaveResActivityDetail. dfinaltotaltime, dNActivityDetailSeq
        ' and cactivity hold counts, and the Double variables hold amounts computed from the
        ' activity row.
        Dim dTotalTotaltime As Integer
        Dim avail As Integer
        Dim canreserve As Integer
        Dim dur As Integer
        Dim dNStarttime As Double
        Dim dNEndtime As Double
        Dim dAQunatity As Double
        Dim dfinaltotaltime As Integer
        Dim dNResActivitySeq As Integer
        Dim dNActivityDetailSeq As Integer
        Dim cactivity As Integer
        Dim dtmMaxEndTime As DateTime

        Try

            ' Only the first GroupAllocation row's status is checked. A missing or empty table
            ' lets the drag go ahead.
            If Not mdsFroResGro.Tables("GroupAllocation") Is Nothing AndAlso mdsFroResGro.Tables("GroupAllocation").Rows.Count > 0 Then
                If mdsFroResGro.Tables("GroupAllocation").Rows(0)("ResStatusID") = ReservationStatus.Canceled Then
                    MsgBox(m_sMsg_Group_Status_is_Cancelled)
                    Exit Sub
                End If
                If mdsFroResGro.Tables("GroupAllocation").Rows(0)("ResStatusID") = ReservationStatus.CheckedOut Then
                    MsgBox(m_sMsg_Group_Status_is_CheckedOu)
                    Exit Sub
                End If
            End If

            blnFlage = False
            ' In the detail grid, rows are time slots (column 2 holds the start, column 3 the end)
            ' and columns from miColBegin onward are days. Rows below 2 and columns before
            ' miColBegin are not slot cells.
            rgRange = grdActivityDetails.Selection
            liBegin = rgRange.c1
            liEnd = rgRange.c2
            strStartTime = ""
            strEndTime = ""
            If rgRange.r1 < 2 OrElse liEnd < miColBegin Then Exit Sub
            ' A blank column 0 on the first selected row means that row is not a slot, so the drag
            ' is ignored.
            If grdActivityDetails(rgRange.r1, 0) Is Nothing Then Exit Sub

            ' A selection that starts left of the day columns is clipped, so the later loops over
            ' rgRange.c1..c2 touch only day cells.
            If liBegin < miColBegin Then
                liBegin = miColBegin
                rgRange.c1 = liBegin
            End If

            ' maArrayDateCol maps a grid column to its date. Only the first selected day is
            ' compared with mdatAuditDate.
            If maArrayDateCol(liBegin) < mdatAuditDate Then
                MsgBox(m_sMsg_Can_not_reserve_activity & Chr(13) & Chr(10) & m_sMsg_The_start_date_for_activi)
                Exit Sub
            End If
            Dim sQuest As String = ""

            ' For Open Times, the number of rows selected must cover the minimum rental. The
            ' division is floating, so liMinRental 90 with liSlotTime 60 gives 1.5, and one row is
            ' refused while two rows pass. A slot time of 0 skips the check, and any read error is
            ' swallowed, so the drag continues.
            Try

                'V2021.®
                If CType(grdActivities.Item(grdActivities.RowSel, 4), String).Trim() = "Open Times" Then
                    If Not (grdActivities.Item(grdActivities.RowSel, 11) Is Nothing) Then
                        If grdActivities.Item(grdActivities.RowSel, 11) IsNot DBNull.Value AndAlso CType(grdActivities.Item(grdActivities.RowSel, 11), String).Trim <> "" Then
                            liMinRental = grdActivities.Item(grdActivities.RowSel, 11)
                        End If
                    End If
                    If Not (grdActivities.Item(grdActivities.RowSel, 13) Is Nothing) Then
                        If grdActivities.Item(grdActivities.RowSel, 13) IsNot DBNull.Value AndAlso CType(grdActivities.Item(grdActivities.RowSel, 13), String).Trim <> "" Then
                            liSlotTime = grdActivities.Item(grdActivities.RowSel, 13)
                        End If
                    End If

                    If liSlotTime > 0 AndAlso (liMinRental / liSlotTime) > (grdActivityDetails.Selection.r2 - grdActivityDetails.Selection.r1 + 1) Then
                        sQuest = m_sMsg_Min_Rental_Period_for_thi & ": " & liMinRental.ToString() & ", " & m_sMsg_please_select_and_reserve
                        MsgBox(sQuest)
                        Exit Sub
                    End If
                End If
            Catch ex As Exception
                'Ignore
            End Try

            ' The Try blocks cannot fail here. tpt is always 2 and tst 0, so a non-Item cell must
            ' show at least 2 to count as fully available.
            Try
                tpt = 2
            Catch ex As Exception
                tpt = 0
            End Try
            Try
                tst = 0
            Catch ex As Exception
                tst = 0
            End Try

            ' dur comes from column 17 and divides the reserved minutes for Revolving activities.
            ' It stays 0 when blank, and the Revolving guard further down relies on that.
            Try
                If Not (grdActivities.Item(grdActivities.RowSel, 17) Is Nothing) Then
                    If grdActivities.Item(grdActivities.RowSel, 17) IsNot DBNull.Value AndAlso CType(grdActivities.Item(grdActivities.RowSel, 17), String).Trim <> "" Then
                        dur = grdActivities.Item(grdActivities.RowSel, 17)
                    End If
                End If
            Catch ex As Exception
                'Ignore
            End Try


            Try

                ' Availability and saves below use m_intActivityID, not this value.
                miSelActivityID = grdActivities.Item(grdActivities.RowSel, 0)
                If Not (grdActivities.Item(grdActivities.RowSel, 7) Is Nothing) AndAlso grdActivities.Item(grdActivities.RowSel, 7) IsNot DBNull.Value AndAlso CType(grdActivities.Item(grdActivities.RowSel, 7), String).Trim <> "" Then
                    strActivityCode = grdActivities.Item(grdActivities.RowSel, 7)
                Else
                    ' A blank activity code is replaced by "Item", which lowers the required count
                    ' (canreserve) to 1 throughout.
                    strActivityCode = "Item"
                End If
                If Not (grdActivities.Item(grdActivities.RowSel, 8) Is Nothing) Then
                    If grdActivities.Item(grdActivities.RowSel, 8) IsNot DBNull.Value AndAlso CType(grdActivities.Item(grdActivities.RowSel, 8), String).Trim <> "" Then
                        dQunatity = grdActivities.Item(grdActivities.RowSel, 8)
                    End If
                End If
                If Not (grdActivities.Item(grdActivities.RowSel, 9) Is Nothing) Then
                    If grdActivities.Item(grdActivities.RowSel, 9) IsNot DBNull.Value AndAlso CType(grdActivities.Item(grdActivities.RowSel, 9), String).Trim <> "" Then
                        dStarttime = grdActivities.Item(grdActivities.RowSel, 9)
                    End If
                End If
                If Not (grdActivities.Item(grdActivities.RowSel, 10) Is Nothing) Then
                    If grdActivities.Item(grdActivities.RowSel, 10) IsNot DBNull.Value AndAlso CType(grdActivities.Item(grdActivities.RowSel, 10), String).Trim <> "" Then
                        dEndtime = grdActivities.Item(grdActivities.RowSel, 10)
                    End If
                End If
                If Not (grdActivities.Item(grdActivities.RowSel, 14) Is Nothing) Then
                    If grdActivities.Item(grdActivities.RowSel, 14) IsNot DBNull.Value AndAlso CType(grdActivities.Item(grdActivities.RowSel, 14), String).Trim <> "" Then
                        dTotaltime = grdActivities.Item(grdActivities.RowSel, 14)
                    End If
                End If
                If Not (grdActivities.Item(grdActivities.RowSel, 12) Is Nothing) Then
                    If grdActivities.Item(grdActivities.RowSel, 12) IsNot DBNull.Value AndAlso CType(grdActivities.Item(grdActivities.RowSel, 12), String).Trim <> "" Then
                        dPrice = grdActivities.Item(grdActivities.RowSel, 12)
                    End If
                End If
            Catch ex As Exception
                'Ignore
            End Try

            ' A credit-card payment is blocked only when the activity row has some nonzero amount
            ' and column 18 is present and false. A missing column 18, or a value CBool cannot
            ' convert, lets the drag continue.
            Try
                If cboPmtMethod.SelectedValue = PaymentMethod.CreditCard Then
                    If dQunatity > 0 OrElse dStarttime > 0 OrElse dEndtime > 0 OrElse dTotaltime > 0 OrElse dPrice > 0 Then
                        If Not (grdActivities.Item(grdActivities.RowSel, 18) Is Nothing) Then
                            If grdActivities.Item(grdActivities.RowSel, 18) IsNot DBNull.Value AndAlso Not CBool(grdActivities.Item(grdActivities.RowSel, 18)) Then
                                sQuest = m_sMsg_This_Activity_is_not_allo
                                MsgBox(sQuest)
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                'Ignore
            End Try

            Dim bred As Boolean
            Dim bExistsAct As Boolean
            bred = False
            bExistsAct = False

            'V2021.®
            If grdActivities.Item(grdActivities.RowSel, 4) = "Open Times" OrElse dTotaltime > 0 OrElse grdActivities.Item(grdActivities.RowSel, 4) = "Revolving" Then
                For a As Integer = rgRange.c1 To rgRange.c2
                    For i As Integer = rgRange.r1 To rgRange.r2
                        If strStartTime.Trim = "" Then
                            strStartTime = Format(Convert.ToDateTime(grdActivityDetails(i, 2)), "hh:mm tt")
                        End If
                        strEndTime = Format(Convert.ToDateTime(grdActivityDetails(i, 3)), "hh:mm tt")
                        Try
                            ' An end of "12:00 AM" is moved to the following day. A slot from
                            ' 11:00 PM to 12:00 AM then gives a 60-minute window instead of a
                            ' negative one. A parse failure is swallowed and leaves the previous
                            ' window dates in place.
                            dtmRangeStartDate = CType(Format(maArrayDateCol(a), VM_Date.VM_DateInfo.dtShortFormat) & " " & strStartTime, Date)
                            If strEndTime = "12:00 AM" Then
                                dtmRangeEndDate = DateAdd(DateInterval.Day, 1, CType(Format(maArrayDateCol(a), VM_Date.VM_DateInfo.dtShortFormat) & " " & strEndTime, Date))
                            Else
                                dtmRangeEndDate = CType(Format(maArrayDateCol(a), VM_Date.VM_DateInfo.dtShortFormat) & " " & strEndTime, Date)
                            End If
                        Catch ex As Exception
                            'Ignore
                        End Try

                        ' An availability of 0 or less in any cell stops the whole drag before
                        ' anything is saved. A value from 1 up to canreserve − 1 only sets bred.
                        ' For example, a non-Item cell with avail 1 against canreserve 2 sets
                        ' bred.
                        avail = Activity.GetActivityAvail(m_intActivityID, maArrayDateCol(a), dtmRangeEndDate.ToShortDateString(), dtmRangeStartDate, dtmRangeEndDate, 0, 0, "")
                        If strActivityCode = "Item" Then
                            canreserve = 1
                        Else
                            canreserve = tpt + tst
                        End If
                        If avail > 0 Then
                            If avail < canreserve AndAlso avail >= 1 Then
                                bred = True
                            End If
                        Else
                            MsgBox(m_sMsg_Activity_is_unavailable_i)
                            LoadActivityDetails(True)
                            Exit Sub
                        End If

                        ' Once one overlapping reservation for the group is found, further lookups
                        ' are skipped.
                        If Not bExistsAct Then
                            If Activity.IsActivityExistsInRes(0, gGroupID, m_intActivityID, Format(maArrayDateCol(a), VM_Date.VM_DateInfo.dtShortFormat), dtmRangeStartDate, dtmRangeEndDate) Then
                                bExistsAct = True
                            End If
                        End If
                    Next
                Next
            Else
                ' Same checks as above, but each cell uses its own slot start and end.
                For i As Integer = rgRange.r1 To rgRange.r2
                    For a As Integer = rgRange.c1 To rgRange.c2
                        strStartTime = Format(Convert.ToDateTime(grdActivityDetails(i, 2)), "hh:mm tt")
                        strEndTime = Format(Convert.ToDateTime(grdActivityDetails(i, 3)), "hh:mm tt")
                        Try
                            dtmRangeStartDate = CType(Format(maArrayDateCol(a), VM_Date.VM_DateInfo.dtShortFormat) & " " & strStartTime, Date)
                            If strEndTime = "12:00 AM" Then
                                dtmRangeEndDate = DateAdd(DateInterval.Day, 1, CType(Format(maArrayDateCol(a), VM_Date.VM_DateInfo.dtShortFormat) & " " & strEndTime, Date))
                            Else
                                dtmRangeEndDate = CType(Format(maArrayDateCol(a), VM_Date.VM_DateInfo.dtShortFormat) & " " & strEndTime, Date)
                            End If
                        Catch ex As Exception
                            'Ignore
                        End Try

                        ' A failure in any single cell ends the drag here with nothing saved,
                        ' exactly as in the day-by-day loop.
                        avail = Activity.GetActivityAvail(m_intActivityID, maArrayDateCol(a), dtmRangeEndDate.ToShortDateString(), dtmRangeStartDate, dtmRangeEndDate, 0, 0, "")
                        If strActivityCode = "Item" Then
                            canreserve = 1
                        Else
                            canreserve = tpt + tst
                        End If
                        If avail > 0 Then
                            If avail < canreserve AndAlso avail >= 1 Then
                                bred = True
                            End If
                        Else

                            MsgBox(m_sMsg_Activity_is_unavailable_i)
                            LoadActivityDetails(True)
                            Exit Sub
                        End If

                        If Not bExistsAct Then
                            If Activity.IsActivityExistsInRes(0, gGroupID, m_intActivityID, Format(maArrayDateCol(a), VM_Date.VM_DateInfo.dtShortFormat), dtmRangeStartDate, dtmRangeEndDate) Then
                                bExistsAct = True
                            End If
                        End If
                    Next
                Next
            End If

            ' This refusal keeps the later dTotalTotaltime / dur from dividing by a zero duration
            ' on the Revolving path.
            If grdActivities.Item(grdActivities.RowSel, 4) = "Revolving" AndAlso Not dTotaltime > 0 AndAlso dur = 0 Then
                MsgBox(m_sMsg_Activity_is_unavailable_i)
                Exit Sub
            End If

            Dim strMessage As String = ""
            ' The question shows one date when the drag covers a single day, otherwise a range of
            ' dates. The times shown are the first row's start and the last row's end.
            If maArrayDateCol(rgRange.c1) = maArrayDateCol(rgRange.c2) Then
                strMessage = Format(maArrayDateCol(rgRange.c1), VM_Date.VM_DateInfo.dtDateFormat)
            Else
                strMessage = Format(maArrayDateCol(rgRange.c1), VM_Date.VM_DateInfo.dtDateFormat) & " - " & Format(maArrayDateCol(rgRange.c2), VM_Date.VM_DateInfo.dtShortFormat)
            End If

            ' bred picks which question text is shown, and bExistsAct appends an extra paragraph.
            ' Answering No leaves everything unsaved.
            If bred = True Then
                sQuest = m_sMsg_0x7f96609d_Availability_is_less_than_numbe & " " & Chr(13) & Chr(10) & strMessage & " " & m_sMsg_0x42313338_betweeen & " " & Format(Convert.ToDateTime(grdActivityDetails(rgRange.r1, 2)), "hh:mm tt") & " - " & Format(Convert.ToDateTime(grdActivityDetails(rgRange.r2, 3)), "hh:mm tt") & "?"
            Else
                sQuest = m_sMsg_0x375ece7b_Do_you_want_to_reserve_the_acti & " " & Chr(13) & Chr(10) & strMessage & " " & m_sMsg_0x42313338_betweeen & " " & Format(Convert.ToDateTime(grdActivityDetails(rgRange.r1, 2)), "hh:mm tt") & " - " & Format(Convert.ToDateTime(grdActivityDetails(rgRange.r2, 3)), "hh:mm tt") & "?"
            End If

            If bExistsAct Then
                sQuest = sQuest & Chr(13) & Chr(10) & Chr(13) & Chr(10) & m_sMsg_0xa02f4f1c_Also_Activity_exists_in_your_re
            End If
            Dim oResult As MsgBoxResult = MsgBox(sQuest, MsgBoxStyle.YesNo)
            If oResult = MsgBoxResult.No Then
                Exit Sub
            End If
            ' This follow-up question is asked at most once, for the first cell whose count is
            ' between 1 and tpt + tst − 1 while bred is still False. Answering Yes sets bred,
            ' which then accepts short cells for the rest of the drag.
            Dim msgconti As String = m_sMsg_0xa8b22f27_Availability_is_less_than_numbe & "  " & Chr(13) & Chr(10)
            msgconti = msgconti & m_sMsg_0x00184149_Do_you_want_to_continue_reservi

            'V2021.®
            If grdActivities.Item(grdActivities.RowSel, 4) = "Open Times" OrElse dTotaltime > 0 OrElse grdActivities.Item(grdActivities.RowSel, 4) = "Revolving" Then
                For a As Integer = rgRange.c1 To rgRange.c2
                    For i As Integer = rgRange.r1 To rgRange.r2
                        ' An empty or zero cell aborts. Days saved earlier in this drag stay
                        ' saved, and the grids are reloaded.
                        If Not grdActivityDetails(i, a) Is Nothing AndAlso CInt(grdActivityDetails(i, a)) > 0 Then
                            If grdActivities.Item(grdActivities.RowSel, 4) = "Revolving" AndAlso CInt(grdActivityDetails(i, a)) >= 1 AndAlso CInt(grdActivityDetails(i, a)) < tpt + tst AndAlso Not bred Then
                                Dim oResult1 As MsgBoxResult = MsgBox(msgconti, MsgBoxStyle.YesNo)
                                If oResult1 = MsgBoxResult.No Then
                                    If blnFlage = True Then LoadResActivityDetails(False) : CheckBalance()
                                    Exit Sub
                                End If
                                bred = True
                            End If

                            ' A Revolving cell passes with a count of at least tpt + tst, or any
                            ' positive count once bred is set. Open Times and total-time cells
                            ' need only 1. For example, a count of 1 against 2 passes only after
                            ' the user accepted the shortfall.
                            If (grdActivities.Item(grdActivities.RowSel, 4) = "Revolving" AndAlso (CInt(grdActivityDetails(i, a)) >= tpt + tst OrElse bred)) OrElse ((grdActivities.Item(grdActivities.RowSel, 4) = "Open Times" OrElse dTotaltime > 0) AndAlso CInt(grdActivityDetails(i, a)) >= 1) Then
                                If strStartTime.Trim = "" Then
                                    strStartTime = Format(Convert.ToDateTime(grdActivityDetails(i, 2)), "hh:mm tt")
                                End If
                                strEndTime = Format(Convert.ToDateTime(grdActivityDetails(i, 3)), "hh:mm tt")
                            Else
                                MsgBox(m_sMsg_Activity_is_unavailable_i)
                                LoadActivityDetails(True)
                                If blnFlage = True Then LoadResActivityDetails(False) : CheckBalance()
                                Exit Sub
                            End If
                        Else
                            MsgBox(m_sMsg_Activity_is_unavailable_i)
                            LoadActivityDetails(True)
                            If blnFlage = True Then LoadResActivityDetails(False) : CheckBalance()
                            Exit Sub
                        End If
                        Try
                            dtmRangeStartDate = CType(Format(maArrayDateCol(a), VM_Date.VM_DateInfo.dtShortFormat) & " " & strStartTime, Date)
                            ' Same midnight rule as in the first pass, applied to the full-day
                            ' window built from the first slot's start.
                            If strEndTime = "12:00 AM" Then
                                dtmRangeEndDate = DateAdd(DateInterval.Day, 1, CType(Format(maArrayDateCol(a), VM_Date.VM_DateInfo.dtShortFormat) & " " & strEndTime, Date))
                            Else
                                dtmRangeEndDate = CType(Format(maArrayDateCol(a), VM_Date.VM_DateInfo.dtShortFormat) & " " & strEndTime, Date)
                            End If
                        Catch ex As Exception
                            'Ignore
                        End Try
                        ' Intermediate rows only extend strEndTime. This row produces the record
                        ' for day column a.
                        If i = rgRange.r2 Then
                            With grdResActivityDetail
                                blnFlage = True
                                dNResActivitySeq = grdActivities.Item(grdActivities.RowSel, 1)
                                ' The Open Times amount is the base price plus extra slots times
                                ' the per-slot rate. For example, a 180-minute window with
                                ' liMinRental 60, liSlotTime 30, dTotaltime 5 and dPrice 20 gives
                                ' (120 / 30) × 5 + 20 = 40. A window no longer than the minimum,
                                ' or a slot time of 0, gives dPrice alone. The count saved is
                                ' always 1.
                                If grdActivities.Item(grdActivities.RowSel, 4) = "Open Times" OrElse dTotaltime > 0 Then
                                    canreserve = 1
                                    dTotalTotaltime = DateDiff(DateInterval.Minute, dtmRangeStartDate, dtmRangeEndDate)
                                    Try
                                        If dTotalTotaltime - liMinRental > 0 AndAlso liSlotTime > 0 Then
                                            dNStarttime = (dTotalTotaltime - liMinRental) / liSlotTime * dTotaltime + dPrice
                                        Else
                                            dNStarttime = dPrice
                                        End If
                                    Catch ex As Exception
                                        'Ignore
                                    End Try

                                    dAQunatity = 0
                                    dNEndtime = 0
                                    dNActivityDetailSeq = 0
                                    cactivity = 0
                                    dfinaltotaltime = canreserve
                                Else
                                    If strActivityCode = "Item" Then
                                        canreserve = 1
                                    Else
                                        canreserve = tpt + tst
                                    End If
                                    ' Amounts scale by the window's length in dur units. With
                                    ' dQunatity > 0, a 120-minute window, dur 60 and dQunatity 15
                                    ' give 30, and the count is the cell value capped at
                                    ' canreserve. Otherwise dStarttime and dEndtime are scaled the
                                    ' same way, and the count is split into up to tpt in one field
                                    ' and the rest in the other. For example, a cell of 3 with
                                    ' canreserve 2 saves 2 and 0.
                                    If grdActivities.Item(grdActivities.RowSel, 4) = "Revolving" Then

                                        dTotalTotaltime = DateDiff(DateInterval.Minute, dtmRangeStartDate, dtmRangeEndDate)
                                        If dQunatity > 0 Then
                                            dNStarttime = (dTotalTotaltime / dur) * dQunatity
                                            dAQunatity = 0
                                            dNEndtime = 0
                                            If CInt(grdActivityDetails(i, a)) >= canreserve Then
                                                dfinaltotaltime = canreserve
                                            Else
                                                dfinaltotaltime = CInt(grdActivityDetails(i, a))
                                            End If
                                            dNActivityDetailSeq = 0
                                            cactivity = 0
                                        Else
                                            dAQunatity = (dTotalTotaltime / dur) * dStarttime
                                            dNEndtime = (dTotalTotaltime / dur) * dEndtime

                                            If CInt(grdActivityDetails(i, a)) >= canreserve Then
                                                dNActivityDetailSeq = tpt
                                                cactivity = tst
                                            Else
                                                dNActivityDetailSeq = IIf(CInt(grdActivityDetails(i, a)) >= tpt, tpt, CInt(grdActivityDetails(i, a)))
                                                cactivity = IIf(CInt(grdActivityDetails(i, a)) - tpt > 0, CInt(grdActivityDetails(i, a)) - tpt, 0)
                                            End If
                                            dNStarttime = 0
                                            dfinaltotaltime = 0
                                        End If
                                    End If
                                End If
                                'call availabity chk
                                avail = Activity.GetActivityAvail(m_intActivityID, maArrayDateCol(a), dtmRangeEndDate.ToShortDateString(), dtmRangeStartDate, dtmRangeEndDate, 0, 0, "")
                                ' Availability is queried again just before saving. AndAlso binds
                                ' tighter than OrElse, so the save needs either a single count of
                                ' at least 1 within avail, or a split total of at least 1 within
                                ' avail.
                                If dfinaltotaltime >= 1 AndAlso avail >= dfinaltotaltime OrElse (dNActivityDetailSeq + cactivity >= 1 AndAlso avail >= dNActivityDetailSeq + cactivity) Then
                                    ' The first argument is 0, and the slot times are passed as
                                    ' the formatted "hh:mm tt" text used for the window.
                                    Activity.SaveResActivityDetail(0, gGroupID, m_intActivityID, dNResActivitySeq, maArrayDateCol(a), dtmRangeEndDate.ToShortDateString(), strStartTime, strEndTime, dfinaltotaltime, dNStarttime, dNActivityDetailSeq, dAQunatity, cactivity, dNEndtime, dtmMaxEndTime, "", 0, 0)
                                Else
                                    MsgBox(m_sMsg_Activity_is_unavailable_i)
                                    LoadActivityDetails(True)
                                    If blnFlage = True Then LoadResActivityDetails(False) : CheckBalance()
                                    Exit Sub
                                End If
                            End With
                        End If
                    Next
                Next
            Else
                ' Second pass for all other activities. Every accepted cell is saved as its own
                ' record, using that row's slot times and that column's date.
                For i As Integer = rgRange.r1 To rgRange.r2
                    For a As Integer = rgRange.c1 To rgRange.c2
                        If Not grdActivityDetails(i, a) Is Nothing AndAlso CInt(grdActivityDetails(i, a)) > 0 Then
                            ' Same one-time shortfall question as in the day-by-day branch.
                            If CInt(grdActivityDetails(i, a)) >= 1 AndAlso CInt(grdActivityDetails(i, a)) < tpt + tst AndAlso Not bred Then
                                Dim oResult1 As MsgBoxResult = MsgBox(msgconti, MsgBoxStyle.YesNo)
                                If oResult1 = MsgBoxResult.No Then
                                    If blnFlage = True Then LoadResActivityDetails(False) : CheckBalance()
                                    Exit Sub
                                End If
                                bred = True
                            End If
                            ' Outside Open Times, a cell needs a count of at least tpt + tst, or
                            ' any positive count once the user accepted a shortfall. Anything else
                            ' aborts, keeping cells already saved.
                            If (grdActivities.Item(grdActivities.RowSel, 4) <> "Open Times" AndAlso (CInt(grdActivityDetails(i, a)) >= tpt + tst OrElse bred)) OrElse (grdActivities.Item(grdActivities.RowSel, 4) = "Open Times" AndAlso CInt(grdActivityDetails(i, a)) >= 1) Then
                                With grdResActivityDetail
                                    blnFlage = True
                                    dNResActivitySeq = grdActivities.Item(grdActivities.RowSel, 1)
                                    strStartTime = Format(Convert.ToDateTime(grdActivityDetails(i, 2)), "hh:mm tt")
                                    strEndTime = Format(Convert.ToDateTime(grdActivityDetails(i, 3)), "hh:mm tt")
                                    Try
                                        dtmRangeStartDate = CType(Format(maArrayDateCol(a), VM_Date.VM_DateInfo.dtShortFormat) & " " & strStartTime, Date)
                                        If strEndTime = "12:00 AM" Then
                                            dtmRangeEndDate = DateAdd(DateInterval.Day, 1, CType(Format(maArrayDateCol(a), VM_Date.VM_DateInfo.dtShortFormat) & " " & strEndTime, Date))
                                        Else
                                            dtmRangeEndDate = CType(Format(maArrayDateCol(a), VM_Date.VM_DateInfo.dtShortFormat) & " " & strEndTime, Date)
                                        End If
                                    Catch ex As Exception
                                        'Ignore
                                    End Try
                                    ' Unlike the Revolving path, amounts here are taken from the
                                    ' activity row as they are, without scaling by duration. With
                                    ' dQunatity > 0 the count is the cell value capped at
                                    ' canreserve. Otherwise the count is split into up to tpt and
                                    ' the remainder.
                                    If Not (grdActivities.Item(grdActivities.RowSel, 4) = "Open Times" OrElse dTotaltime > 0) Then
                                        If strActivityCode = "Item" Then
                                            canreserve = 1
                                        Else
                                            canreserve = tpt + tst
                                        End If
                                        If dQunatity > 0 Then
                                            dNStarttime = dQunatity
                                            If CInt(grdActivityDetails(i, a)) >= canreserve Then
                                                dfinaltotaltime = canreserve
                                            Else
                                                dfinaltotaltime = CInt(grdActivityDetails(i, a))
                                            End If
                                            dAQunatity = 0
                                            dNEndtime = 0
                                            dNActivityDetailSeq = 0
                                            cactivity = 0
                                        Else
                                            dAQunatity = dStarttime
                                            dNEndtime = dEndtime

                                            If CInt(grdActivityDetails(i, a)) >= canreserve Then
                                                dNActivityDetailSeq = tpt
                                                cactivity = tst
                                            Else
                                                dNActivityDetailSeq = IIf(CInt(grdActivityDetails(i, a)) >= tpt, tpt, CInt(grdActivityDetails(i, a)))
                                                cactivity = IIf(CInt(grdActivityDetails(i, a)) - tpt > 0, CInt(grdActivityDetails(i, a)) - tpt, 0)

                                            End If
                                            dNStarttime = 0
                                            dfinaltotaltime = 0
                                        End If
                                    End If
                                End With
                            Else
                                MsgBox(m_sMsg_Activity_is_unavailable_i)
                                LoadActivityDetails(True)
                                If blnFlage = True Then LoadResActivityDetails(False) : CheckBalance()
                                Exit Sub
                            End If
                        Else
                            MsgBox(m_sMsg_Activity_is_unavailable_i)
                            LoadActivityDetails(True)
                            If blnFlage = True Then LoadResActivityDetails(False) : CheckBalance()
                            Exit Sub
                        End If
                        ' Each cell is checked against fresh availability just before its own
                        ' save. A failure stops the drag partway, with earlier cells already
                        ' saved.
                        avail = Activity.GetActivityAvail(m_intActivityID, maArrayDateCol(a), dtmRangeEndDate.ToShortDateString(), dtmRangeStartDate, dtmRangeEndDate, 0, 0, "")
                        If dfinaltotaltime >= 1 AndAlso avail >= dfinaltotaltime OrElse (dNActivityDetailSeq + cactivity >= 1 AndAlso avail >= dNActivityDetailSeq + cactivity) Then
                            ' create New Activity 
                            Activity.SaveResActivityDetail(0, gGroupID, m_intActivityID, dNResActivitySeq, maArrayDateCol(a), dtmRangeEndDate.ToShortDateString(), strStartTime, strEndTime, dfinaltotaltime, dNStarttime, dNActivityDetailSeq, dAQunatity, cactivity, dNEndtime, dtmMaxEndTime, "", 0, 0)
                        Else
                            MsgBox(m_sMsg_Activity_is_unavailable_i)
                            LoadActivityDetails(True)
                            If blnFlage = True Then LoadResActivityDetails(False) : CheckBalance()
                            Exit Sub
                        End If
                    Next
                Next
            End If

            ' After at least one save, everything is reloaded: reservation details, the activity
            ' list, the availability grid and then the balance. The group details panel is brought
            ' to the front.
            If blnFlage = True Then
                LoadResActivityDetails(False)
                LoadActivity(False)
                LoadActivityDetails(False)
                grpGroupActvdetails.BringToFront()
                CheckBalance()
            End If

            ' The wait cursor is set and reset with no work in between. The button swap runs even
            ' when nothing was saved.
            Me.Cursor = Cursors.WaitCursor
            btnShowExistingActv.Visible = False
            btnReserveNewActv.Visible = True
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' Any unexpected error is shown as its message. Records saved before the error stay
            ' saved.
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region

End Class
