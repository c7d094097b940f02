' Keeps the allocation grid grdTCAlloc in step with the discount rows stored for the selected room
' type and season. PopulateAllocations fills one grid row per plan code. ApplyDiscounts turns each
' flagged grid row into inserts, updates or deletes on two discount tables and queues file
' commands in m_aCmdList. The grdTCRT row-change handler applies pending edits for the room type
' being left, then switches the selection fields and refills the grid. All of these share one
' column layout: 0 holds the discount ID or -1, 1 the allow box, 2 the plan code, 4 to 7 the
' confirm and cancel codes, 8 the allocation, 9 the changed flag and 11 the plan code ID.
Option Compare Text
Imports BelroVan.Business
Imports BelroVan.Business.TravelClick

Partial Public Class frm_TCSetIntAcc
    Inherits System.Windows.Forms.Form

#Region "Confirm"
    ''' <summary>
    ''' Writes the rows flagged in column 9 back to the database, choosing the action from column 0
    ''' (an existing discount ID, or -1 for none) and column 1 (the allow box). An existing row that
    ''' is unchecked is deleted, an existing row that is checked is updated, and a new row that is
    ''' checked is added to dtExDay. Existing checked rows and all flagged new rows also copy their
    ''' codes onto matching dtDefDay rows. It reads m_iSelected_TCRTID and m_RowRT, so it must run
    ''' before those are switched to another room type.
    ''' </summary>
    Private Sub ApplyDiscounts()
        Dim dtSAPConnection As New DataTable
        Dim dtExDay As New DataTable
        Dim dtDefDay As New DataTable
        Dim iAlloc As Integer
        Dim rowSAP As DataRowView
        Dim nrowExDay As DataRow
        Dim bChanged_ExDay As Boolean
        Dim bChanged_DefDay As Boolean
        Dim iRoomTypeID As Integer
        Dim sFileCriteria As String
        Dim iPlancodeID As Integer
        ' Nothing is read or saved unless both a room type and a season are selected, and in that
        ' case flagged rows keep their flags.
        if ( m_iSelected_TCRTID > 0 AndAlso m_iSelectedSeasonID > 0) then
            'Get the VM Roomtype ID for hte RT selected.
            iRoomTypeID = GetVMRoomTypeID(m_iSelected_TCRTID)
            m_iSelected_VMRTID = iRoomTypeID
            ' The 0 set (the property room type's rows of the selected season) is edited as
            ' dtExDay and the 1 set (the season's other room types' rows) as dtDefDay.
            dtExDay = GetDiscount(m_iSelectedSeasonID, iRoomTypeID , 0)
            dtDefDay = GetDiscount(m_iSelectedSeasonID, iRoomTypeID , 1)
            ' Starts at 1 because row 0 holds the column captions set in PopulateAllocations.
            iAlloc = 1
            bChanged_ExDay = False
            bChanged_DefDay = False
            Do Until iAlloc >= grdTCAlloc.Rows.Count
                ' Column 9 is the per-row changed flag. Unflagged rows are skipped, but the flag
                ' is still cleared at the end of each pass.
                If CBool(grdTCAlloc(iAlloc, 9)) = True Then
                    ' The discount ID is placed inside a RowFilter expression below, so a
                    ' non-numeric value in column 0 skips the row rather than building an invalid
                    ' filter.
                    If IsNumeric(CStr(grdTCAlloc(iAlloc, 0))) = True Then
                        Dim dvExDay As New DataView(dtExDay, "TC_DiscountID=" & CStr(grdTCAlloc(iAlloc, 0)), "TC_DiscountID", DataViewRowState.CurrentRows)
                        Dim dvDefDay As New DataView(dtDefDay)
                        ' A value other than -1 means dtExDay already holds a row for this plan
                        ' code, which is then deleted or updated. A value of -1 means there is
                        ' none yet.
                        If CInt(grdTCAlloc(iAlloc, 0)) <> -1 Then
                            If CBool(grdTCAlloc(iAlloc, 1)) = False Then
                                For Each rowSAP In dvExDay
                                    ' Joins season start, season end, room type ID and plan code
                                    ' with "~", giving for example "<start>~<end>~12~BAR". The
                                    ' escaped slash keeps a literal "/" whatever the culture.
                                    ' Because it is built inside the loop, no command is queued
                                    ' when no dtExDay row matches.
                                    sFileCriteria = CStr(Format(m_dSeasonStartDate, "MM\/dd\/yy")) & "~" & CStr(Format(m_dSeasonEndDate, "MM\/dd\/yy")) & "~" & iRoomTypeID & "~" & CStr(grdTCAlloc(iAlloc, 2))
                                    'Insert CRS Status update frst if called for
                                    If UpdateCRSStatus(CStr(grdTCAlloc(iAlloc, 2))) = True Then m_aCmdList.Insert(0, New ComboArray(sFileCriteria, 3))

                                    ' Delete only marks the row. UpdateTable removes it from the
                                    ' database and AcceptChanges removes it from dtExDay after the
                                    ' loop.
                                    rowSAP.BeginEdit()
                                    rowSAP.Delete()
                                    rowSAP.EndEdit()
                                Next
                            Else
                                sFileCriteria = CStr(Format(m_dSeasonStartDate, "MM\/dd\/yy")) & "~" & CStr(Format(m_dSeasonEndDate, "MM\/dd\/yy")) & "~" & iRoomTypeID & "~" & CStr(grdTCAlloc(iAlloc, 2))
                                'Insert CRS Status update frst if called for
                                If UpdateCRSStatus(CStr(grdTCAlloc(iAlloc, 2))) = True Then m_aCmdList.Insert(0, New ComboArray(sFileCriteria, 3))

                                ' Each Insert at index 0 goes ahead of everything queued before
                                ' it. For one plan code, the command 4 entry therefore ends up
                                ' before its command 3 entry, and later grid rows come first; rows
                                ' A then B give [4B, 3B, 4A, 3A].
                                m_aCmdList.Insert(0, New ComboArray(sFileCriteria, 4))
                                ' Caps the allocation at the room type's room count, so 40
                                ' allocated against 25 rooms becomes 25. From the row-change
                                ' handler, m_RowRT points at the grdTCRT row being left. When it
                                ' is 0 or less, the count comes from mdtTCRT instead.
                                If m_RowRT > 0 Then
                                    If CInt(grdTCAlloc(iAlloc, 8)) > CInt(grdTCRT(m_RowRT, 2)) Then grdTCAlloc(iAlloc, 8) = CInt(grdTCRT(m_RowRT, 2))
                                Else
                                    'use data in mdtTCRT
                                    Dim dvTCRT As New DataView(mdtTCRT, "TC_RoomTypeID=" & m_iSelected_TCRTID, "TC_RoomTypeID", DataViewRowState.CurrentRows)
                                    For Each rowSAP In dvTCRT
                                        If CInt(grdTCAlloc(iAlloc, 8)) > CInt(rowSAP("TotalNumberRooms")) Then grdTCAlloc(iAlloc, 8) = CInt(rowSAP("TotalNumberRooms"))
                                    Next
                                End If

                                ' Only dtExDay rows receive the allocation. The dtDefDay rows
                                ' below get the confirm and cancel codes but keep their own
                                ' Allocated values.
                                For Each rowSAP In dvExDay
                                    rowSAP.BeginEdit()
                                    rowSAP("WD_ConfirmCodeID") = CInt(grdTCAlloc(iAlloc, 4))
                                    rowSAP("WE_ConfirmCodeID") = CInt(grdTCAlloc(iAlloc, 5))
                                    rowSAP("WD_CXLCodeID") = CInt(grdTCAlloc(iAlloc, 6))
                                    rowSAP("WE_CXLCodeID") = CInt(grdTCAlloc(iAlloc, 7))
                                    rowSAP("Allocated") = CInt(grdTCAlloc(iAlloc, 8))
                                    rowSAP.EndEdit()
                                Next

                                'Set default to check on only when allocation is showing.  NOT on the UpdateAllocationStatus_Click event
                                'Also, don't update all months.

                                iPlancodeID = GetTCPlanCodeID(CStr(grdTCAlloc(iAlloc, 2)))
                                ' dtDefDay rows are matched by plan code ID (looked up from the
                                ' plan code text) and season, not by discount ID. Each such row in
                                ' the season gets the same codes.
                                dvDefDay.RowFilter = "PlanCodeID=" & iPlancodeID & " AND TC_SeasonID = " & m_iSelectedSeasonID
                                dvDefDay.RowStateFilter = DataViewRowState.CurrentRows
                                For Each rowSAP In dvDefDay
                                    rowSAP.BeginEdit()
                                    rowSAP("WD_ConfirmCodeID") = CInt(grdTCAlloc(iAlloc, 4))
                                    rowSAP("WE_ConfirmCodeID") = CInt(grdTCAlloc(iAlloc, 5))
                                    rowSAP("WD_CXLCodeID") = CInt(grdTCAlloc(iAlloc, 6))
                                    rowSAP("WE_CXLCodeID") = CInt(grdTCAlloc(iAlloc, 7))
                                    rowSAP.EndEdit()
                                    bChanged_DefDay = True
                                Next
                            End If

                            ' The row is then marked -1 and its flag cleared. PopulateAllocations
                            ' reloads the stored discount IDs the next time a room type is shown.
                            grdTCAlloc(iAlloc, 0) = -1
                            grdTCAlloc(iAlloc, 9) = False
                            bChanged_ExDay = True

                        ElseIf CInt(grdTCAlloc(iAlloc, 0)) = -1 Then
                            ' Only a checked new row gets a dtExDay row and queued commands. An
                            ' unchecked one still passes its codes to dtDefDay below.
                            If CBool(grdTCAlloc(iAlloc, 1)) = True Then
                                'Insert the update after a save to the TCCS table if the 
                                'CRS Status and MC Status are different
                                'This will update the status on the files

                                sFileCriteria = CStr(Format(m_dSeasonStartDate, "MM\/dd\/yy")) & "~" & CStr(Format(m_dSeasonEndDate, "MM\/dd\/yy")) & "~" & iRoomTypeID & "~" & CStr(grdTCAlloc(iAlloc, 2))
                                'Insert CRS Status update frst if called for
                                If UpdateCRSStatus(CStr(grdTCAlloc(iAlloc, 2))) = True Then m_aCmdList.Insert(0, New ComboArray(sFileCriteria, 3))
                                'Flag to force process to delete all files that match and then reprocess matching files
                                m_aCmdList.Insert(0, New ComboArray(sFileCriteria, 4))

                                bChanged_ExDay = True

                                ' The new row takes its plan code ID from column 11 and the
                                ' possibly edited codes and allocation from columns 4 to 8.
                                ' TC_DiscountID is not set here.
                                nrowExDay = dtExDay.NewRow
                                nrowExDay("TC_SeasonID") = m_iSelectedSeasonID
                                nrowExDay("RoomTypeID") = iRoomTypeID
                                nrowExDay("PlanCodeID") = CInt(grdTCAlloc(iAlloc, 11))
                                nrowExDay("WD_ConfirmCodeID") = CInt(grdTCAlloc(iAlloc, 4))
                                nrowExDay("WE_ConfirmCodeID") = CInt(grdTCAlloc(iAlloc, 5))
                                nrowExDay("WD_CXLCodeID") = CInt(grdTCAlloc(iAlloc, 6))
                                nrowExDay("WE_CXLCodeID") = CInt(grdTCAlloc(iAlloc, 7))
                                nrowExDay("Allocated") = CInt(grdTCAlloc(iAlloc, 8))
                                dtExDay.Rows.Add(nrowExDay)
                            End If

                            iPlancodeID = GetTCPlanCodeID(CStr(grdTCAlloc(iAlloc, 2)))

                            dvDefDay.RowFilter = "PlanCodeID=" & iPlancodeID & " AND TC_SeasonID = " & m_iSelectedSeasonID
                            dvDefDay.RowStateFilter = DataViewRowState.CurrentRows
                            For Each rowSAP In dvDefDay
                                rowSAP.BeginEdit()
                                rowSAP("WD_ConfirmCodeID") = CInt(grdTCAlloc(iAlloc, 4))
                                rowSAP("WE_ConfirmCodeID") = CInt(grdTCAlloc(iAlloc, 5))
                                rowSAP("WD_CXLCodeID") = CInt(grdTCAlloc(iAlloc, 6))
                                rowSAP("WE_CXLCodeID") = CInt(grdTCAlloc(iAlloc, 7))
                                rowSAP.EndEdit()
                                bChanged_DefDay = True
                            Next

                            ' Column 0 becomes 0 rather than -1, so any later pass over this grid
                            ' treats the row as existing.
                            grdTCAlloc(iAlloc, 0) = 0
                            grdTCAlloc(iAlloc, 9) = False
                            bChanged_ExDay = True

                        End If
                    End If
                End If
                grdTCAlloc(iAlloc, 9) = False
                iAlloc = iAlloc + 1
            Loop
            ' Each table is saved only when touched. AcceptChanges after UpdateTable resets the
            ' row states so the same inserts, edits and deletes are not sent again.
            If bChanged_ExDay = True Then
                UpdateTable(dtExDay)
                dtExDay.AcceptChanges()
            End If
            If bChanged_DefDay = True Then
                UpdateTable(dtDefDay)
                dtDefDay.AcceptChanges()
            End If
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Runs before the grdTCRT selection moves. It does nothing while bFormLoaded is False, which
    ''' PopulateAllocations also sets while refilling the grid.
    ''' </summary>
    Private Sub grdTCRT_BeforeRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdTCRT.BeforeRowColChange
        If bFormLoaded Then
            m_RowRT = e.NewRange.r2
            m_LastAllocRowChanged = -1
            ' Acts only when moving onto a data row (row 0 is the header) that differs from the
            ' current one.
            If e.NewRange.r2 > 0 AndAlso e.OldRange.r2 <> e.NewRange.r2 Then
                If mdtTCRT.Rows.Count > 0 AndAlso grdTCRT.Rows.Count > 1 Then
                    'Update data when leaving a roomtype
                    If e.NewRange.r1 > 0 And e.NewRange.r1 > 0 Then
                        'Update management of data when leaving a roomtype if needed. 
                        If Not m_bFirstInit Then
                            'Changing roomtypes
                            'Update Special Allocations
                            m_RowRT = e.OldRange.r2
                            ' m_RowRT points at the old row only during ApplyDiscounts, so the
                            ' allocation cap reads the room count of the room type being left.
                            ' That room type's ID is still in m_iSelected_TCRTID at this point.
                            ' m_RowRT is restored before ApplyRoomTypes.
                            ApplyDiscounts()
                            m_RowRT = e.NewRange.r2
                            'Update Room Types
                            ApplyRoomTypes()
                        End If
                        ' Column 0 of grdTCRT holds the room type ID. A value of -1 hides and
                        ' disables the allocation group box instead of loading plan codes.
                        m_iSelected_TCRTID = CInt(grdTCRT(e.NewRange.r2, 0))
                        If m_iSelected_TCRTID <> -1 Then
                            m_iSelected_VMRTID = GetVMRoomTypeID(m_iSelected_TCRTID)
                            PopulateAllocations()
                            GroupBox6.Visible = True
                            GroupBox6.Enabled = True
                        Else
                            m_iSelected_VMRTID = -1
                            GroupBox6.Visible = False
                            GroupBox6.Enabled = False
                        End If
                    End If
                Else
                    m_iSelected_TCRTID = -1
                    m_iSelected_VMRTID = -1
                    GroupBox6.Visible = False
                    GroupBox6.Enabled = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Scans column 11 from row 0 and returns True on the first match, False if none. With plan
    ''' code IDs 7 and 9 loaded, 9 gives True and 8 gives False.
    ''' </summary>
    Private Function PlanCodeInAllocGrid(PlanCodeID As Integer) As Boolean
        Dim iRow As Integer
        Dim bFound As Boolean
        Dim bInGrid As Boolean
        Dim iPlanCodeID As Integer

        iRow = 0
        bFound = False
        Do While iRow < grdTCAlloc.Rows.Count
            If grdTCAlloc(iRow, 11) = PlanCodeID Then
                bFound = True
                Exit Do
            End If
            iRow = iRow + 1
        Loop

        Return bFound
    End Function
    ''' <summary>
    ''' Deletes every grid row whose plan code column is empty or only spaces. After each removal
    ''' the scan restarts from row 0, because RemoveItem shifts later rows up. It stops once a full
    ''' pass finds no blank row.
    ''' </summary>
    Private Sub RemoveBlankRows()
        Dim iRow As Integer
        Dim bFound As Boolean
        Dim bContinue As Boolean

        bContinue = False
        Do While bContinue = False
            iRow = 0
            bFound = False
            Do While iRow < grdTCAlloc.Rows.Count And bFound = False
                If grdTCAlloc(iRow, 2) Is Nothing OrElse Trim(CStr(grdTCAlloc(iRow, 2))) = "" Then
                    bFound = True
                    grdTCAlloc.RemoveItem(iRow)
                End If
                iRow = iRow + 1
            Loop
            If bFound = False Then bContinue = True
        Loop

    End Sub
    ''' <summary>
    ''' Refills grdTCAlloc with one row per plan code for the selected room type and season, setting
    ''' the column states that ApplyDiscounts reads. mdtAlloc is cleared first. With no season
    ''' selected the grid is left as it was, and with no room type the group box is shown but
    ''' disabled.
    ''' </summary>
    Private Sub PopulateAllocations()
        Dim bformloaded_Temp As Boolean
        Dim iRow As Integer
        Dim iRoomTypeID As Integer
        Dim iNum As Integer

        ' Saves bFormLoaded and clears it, so grid events raised while rows are added and sorted
        ' are ignored. It is restored at the end whichever branch ran.
        bformloaded_Temp = bFormLoaded
        bFormLoaded = False
        mdtAlloc.Clear()
        If m_iSelected_TCRTID <> -1 Then
            If m_iSelectedSeasonID > 0 Then
                iRoomTypeID = GetVMRoomTypeID(m_iSelected_TCRTID)
                mdtAlloc = GetPlanCodesBySeasonRT(m_iSelectedSeasonID, iRoomTypeID, 0)
                m_dvLU = Nothing
                m_dvLU = New DataView(mdtAlloc)

                iNum = 0
                grdTCAlloc.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                ' The grid starts with two rows, one Rows.Add runs per plan code, and data goes
                ' into row iNum + 1. This leaves one blank row, so three plan codes give rows 0 to
                ' 4 with one blank. RemoveBlankRows deletes it after sorting.
                grdTCAlloc.Rows.Count = 2
                grdTCAlloc(0, 1) = m_sMsg_5_UC_ALLOW
                grdTCAlloc(0, 2) = m_sMsg_7_UC_PLAN_CD
                grdTCAlloc(0, 3) = m_sMsg_10_UC_VM_DISC_CD
                grdTCAlloc(0, 4) = m_sMsg_10_UC_WD_CONFIRM
                grdTCAlloc(0, 5) = m_sMsg_10_UC_WE_CONFIRM
                grdTCAlloc(0, 6) = m_sMsg_6_UC_WD_CXL
                grdTCAlloc(0, 7) = m_sMsg_6_UC_WE_CXL
                grdTCAlloc(0, 8) = m_sMsg_7_UC_N_ALLOC
                ' The allocation column stays hidden and read-only. ApplyDiscounts still reads and
                ' caps it.
                grdTCAlloc.Cols(8).AllowEditing = False
                grdTCAlloc.Cols(8).Visible = False

                'ignore any index changes until grid is loaded and set up for searching
                bFormLoaded = False

                iNum = 0
                Do Until iNum >= mdtAlloc.Rows.Count
                    grdTCAlloc.Rows.Add()

                    If iRoomTypeID > 0 Then
                        ' A row counts as existing only if it belongs to this season and room type
                        ' and has a discount ID other than -1. Such a row gets its ID in column 0,
                        ' a ticked allow box and its stored allocation. Any other row starts as
                        ' -1, unchecked, with allocation "0", so ticking it makes ApplyDiscounts
                        ' insert it.
                        If CInt(mdtAlloc.Rows(iNum)("TC_SeasonID")) = m_iSelectedSeasonID AndAlso CInt(mdtAlloc.Rows(iNum)("RoomTypeID")) = iRoomTypeID AndAlso CInt(mdtAlloc.Rows(iNum)("TC_DiscountID")) <> -1 Then
                            grdTCAlloc(iNum + 1, 0) = CInt(mdtAlloc.Rows(iNum)("TC_DiscountID"))
                            grdTCAlloc(iNum + 1, 1) = True
                            grdTCAlloc(iNum + 1, 8) = CStr(mdtAlloc.Rows(iNum)("Allocated"))
                        Else
                            grdTCAlloc(iNum + 1, 0) = -1
                            grdTCAlloc(iNum + 1, 1) = False
                            grdTCAlloc(iNum + 1, 8) = "0"
                        End If

                    Else
                        grdTCAlloc(iNum + 1, 0) = -1
                        grdTCAlloc(iNum + 1, 1) = False
                        grdTCAlloc(iNum + 1, 8) = "0"
                    End If
                    grdTCAlloc(iNum + 1, 2) = CStr(mdtAlloc.Rows(iNum)("PlanCode"))
                    grdTCAlloc(iNum + 1, 3) = CStr(mdtAlloc.Rows(iNum)("DiscountCode"))
                    grdTCAlloc(iNum + 1, 4) = CInt(mdtAlloc.Rows(iNum)("WD_ConfirmCodeID"))
                    grdTCAlloc(iNum + 1, 5) = CInt(mdtAlloc.Rows(iNum)("WE_ConfirmCodeID"))
                    grdTCAlloc(iNum + 1, 6) = CInt(mdtAlloc.Rows(iNum)!WD_CXLCodeID)
                    grdTCAlloc(iNum + 1, 7) = CInt(mdtAlloc.Rows(iNum)!WE_CXLCodeID)
                    ' Column 9 starts False, so nothing is applied until an edit sets it.
                    grdTCAlloc(iNum + 1, 9) = False
                    grdTCAlloc(iNum + 1, 10) = CBool(mdtAlloc.Rows(iNum)("ParticipationReq"))
                    ' Column 11 carries the plan code ID that PlanCodeInAllocGrid searches and new
                    ' dtExDay rows store.
                    grdTCAlloc(iNum + 1, 11) = CInt(mdtAlloc.Rows(iNum)("TC_PlanCodeID"))
                    iNum = iNum + 1
                Loop
                grdTCAlloc.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 2)
                GroupBox6.Enabled = True
                grdTCAlloc.Visible = True
                grdTCAlloc.Enabled = True
                RemoveBlankRows()

            End If
        Else
            ' Without a room type, the group box stays visible but disabled, whereas the
            ' row-change handler hides it.
            GroupBox6.Visible = True
            GroupBox6.Enabled = False
        End If
        ' Restored here so the flag is back whether or not the grid was refilled.
        bFormLoaded = bformloaded_Temp
    End Sub

End Class
