' Keeps the plan-code allocation grid grdGRAlloc in step with the discount tables for the selected
' room type and season. When the user moves to another row in grdGRRT, the handler saves pending
' edits for the old room type with ApplyDiscounts and ApplyRoomTypes, then selects the new room
' type and rebuilds the grid with PopulateAllocations. ApplyDiscounts reads only flagged grid rows
' and turns their allow checkbox into deletes, updates or inserts on the discount table, copying
' confirm and cancel codes into the vesting table. It also queues status commands at the front of
' m_aCmdList. m_iSelected_GRRTID, m_iSelectedSeasonID and m_RowRT must still describe the room
' type being saved when ApplyDiscounts runs.
Option Compare Text
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Partial Public Class frm_SM_SetIntAcc
    Inherits System.Windows.Forms.Form




    ''' <summary>
    ''' Writes grid edits back to both discount tables, holding every change in memory and writing
    ''' each table at most once, after the loop. Grid columns: 0 SM_DiscountID (-1 when none), 1
    ''' allow, 2 plan code, 3 discount code, 4 to 7 confirm and cancel codes, 8 allocated count, 9
    ''' changed flag, 10 ParticipationReq, 11 SM_PlanCodeID.
    ''' </summary>
    Private Sub ApplyDiscounts()
        Dim dv As DataView
        Dim drv As DataRowView
        Dim dtComp As DataTable = New DataTable
        Dim dtVest As DataTable = New DataTable
        Dim dv2 As DataView
        Dim rowNew As DataRow
        Dim iRow As Integer
        Dim bCreated As Boolean
        Dim bModified As Boolean
        Dim iRTID As Integer
        Dim iPlanCodeID As Integer

        ' Nothing is saved unless both a room type and a season are selected.
        If (m_iSelected_GRRTID > 0 AndAlso m_iSelectedSeasonID > 0) Then
            ' first get the VM room type ID
            iRTID = SiteMinder.GetVMRoomTypeID(m_iSelected_GRRTID)
            ' The looked-up VM room type ID is also cached in the field for code that runs later.
            m_iSelected_VMRTID = iRTID

            ' Get the GR and vesting discounts for this room type and this season

            dtComp = SiteMinder.GetDiscount(m_iSelectedSeasonID, iRTID, 0)
            ' The third argument picks the table: 0 loads the discount rows, 1 loads the vesting
            ' rows that share plan codes with them.
            dtVest = SiteMinder.GetDiscount(m_iSelectedSeasonID, iRTID, 1)

            ' Row 0 is the header, so the scan starts at 1.
            iRow = 1
            bCreated = False
            bModified = False
            'First go through Grid and see which have been deleted by unchecking allow. These rows will have
            '  a SM_DiscountID that is greater than 0 and allow is false. Save these off for deletion and
            '  remove from the grid
            While iRow < grdGRAlloc.Rows.Count
                ' Only rows whose changed flag in column 9 is set, and whose discount ID cell
                ' holds a number, are processed.
                If CBool(grdGRAlloc(iRow, 9)) AndAlso IsNumeric(CStr(grdGRAlloc(iRow, 0))) Then
                    dv = New DataView(dtComp, "SM_DiscountID=" & CStr(grdGRAlloc(iRow, 0)), "SM_DiscountID", DataViewRowState.CurrentRows)
                    dv2 = New DataView(dtVest)
                    ' A discount ID other than -1 means a discount row already exists, so it is
                    ' either deleted or updated.
                    If CInt(grdGRAlloc(iRow, 0)) <> -1 Then
                        If Not CBool(grdGRAlloc(iRow, 1)) Then

                            'Need to delete this row(s) from DB and SM and remove from grid
                            ' Set all to deleted
                            For Each drv In dv
                                ' Builds "MM/dd/yy~MM/dd/yy~room type~plan code" from the season
                                ' dates. The escaped slashes stay literal whatever the culture's
                                ' date separator is. With room type 12 and plan code ABC it ends
                                ' in "~12~ABC".
                                Dim sCRSStatus As String = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & iRTID & "~" & CStr(grdGRAlloc(iRow, 2))
                                ' A code 3 command is queued only when UpdateCRSStatus returns
                                ' True for the plan code.
                                If SiteMinder.UpdateCRSStatus(CStr(grdGRAlloc(iRow, 2))) Then
                                    m_aCmdList.Insert(0, New Business.ComboArray(sCRSStatus, 3))
                                End If

                                ' Delete only marks the row, so it is removed when UpdateTable and
                                ' AcceptChanges run below.
                                drv.BeginEdit()
                                drv.Delete()
                                drv.EndEdit()
                            Next

                        Else
                            Dim sCRSStatus As String = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & iRTID & "~" & CStr(grdGRAlloc(iRow, 2))
                            If SiteMinder.UpdateCRSStatus(CStr(grdGRAlloc(iRow, 2))) Then
                                m_aCmdList.Insert(0, New Business.ComboArray(sCRSStatus, 3))
                            End If
                            ' For a kept row a code 4 command is always queued. It is inserted
                            ' after the code 3 one, so the list starts (s,4), (s,3).
                            m_aCmdList.Insert(0, New Business.ComboArray(sCRSStatus, 4))

                            'udate row that have allocations from the grid
                            If m_RowRT > 0 Then
                                ' Caps the allocation at the room type's total in grdGRRT column
                                ' 2. An allocation of 15 against 10 rooms becomes 10.
                                If CInt(grdGRAlloc(iRow, 8)) > CInt(grdGRRT(m_RowRT, 2)) Then
                                    grdGRAlloc(iRow, 8) = CInt(grdGRRT(m_RowRT, 2))
                                End If

                            Else
                                ' With no grdGRRT row known, the cap comes from TotalNumberRooms
                                ' in mdtGRRT for the selected room type.
                                Dim dvGRRT As New DataView(mdtGRRT, "SM_RoomTypeID=" & m_iSelected_GRRTID, "SM_RoomTypeID", DataViewRowState.CurrentRows)
                                Dim drvGRRT As DataRowView
                                For Each drvGRRT In dvGRRT
                                    If CInt(grdGRAlloc(iRow, 8)) > CInt(drvGRRT("TotalNumberRooms")) Then
                                        grdGRAlloc(iRow, 8) = CInt(drvGRRT("TotalNumberRooms"))
                                    End If
                                Next
                            End If

                            'Save off confirm and cxl codes for this row
                            For Each drv In dv
                                drv.BeginEdit()
                                drv("WD_ConfirmCodeID") = CInt(grdGRAlloc(iRow, 4))
                                drv("WE_ConfirmCodeID") = CInt(grdGRAlloc(iRow, 5))
                                drv("WD_CXLCodeID") = CInt(grdGRAlloc(iRow, 6))
                                drv("WE_CXLCodeID") = CInt(grdGRAlloc(iRow, 7))
                                drv("Allocated") = CInt(grdGRAlloc(iRow, 8))
                                drv.EndEdit()
                            Next

                            'Update corresponding rows in Vest DataTable

                            iPlanCodeID = SiteMinder.GetSMPlanCodeID(CStr(grdGRAlloc(iRow, 2)))
                            dv2.RowFilter = "PlanCodeID=" & iPlanCodeID & " AND SM_SeasonID = " & m_iSelectedSeasonID
                            dv2.RowStateFilter = DataViewRowState.CurrentRows
                            For Each drv In dv2
                                drv.BeginEdit()
                                drv("WD_ConfirmCodeID") = CInt(grdGRAlloc(iRow, 4))
                                drv("WE_ConfirmCodeID") = CInt(grdGRAlloc(iRow, 5))
                                drv("WD_CXLCodeID") = CInt(grdGRAlloc(iRow, 6))
                                drv("WE_CXLCodeID") = CInt(grdGRAlloc(iRow, 7))
                                drv.EndEdit()
                                bModified = True
                            Next
                        End If

                        ' Marks the row as handled. Column 0 is set to -1 even when the discount
                        ' was kept.
                        grdGRAlloc(iRow, 0) = -1
                        grdGRAlloc(iRow, 9) = False
                        bCreated = True

                    Else
                        ' Discount ID -1 means no discount row exists yet, so a checked allow box
                        ' creates one.
                        If CInt(grdGRAlloc(iRow, 0)) = -1 Then

                            'Need to add  new row for this row into DB and SM and add to grid
                            ' If allowed is checked a new row is needed
                            If CBool(grdGRAlloc(iRow, 1)) Then
                                Dim sCRSStatus As String = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & iRTID & "~" & CStr(grdGRAlloc(iRow, 2))
                                If SiteMinder.UpdateCRSStatus(CStr(grdGRAlloc(iRow, 2))) Then
                                    m_aCmdList.Insert(0, New Business.ComboArray(sCRSStatus, 3))
                                End If
                                m_aCmdList.Insert(0, New Business.ComboArray(sCRSStatus, 4))
                                bCreated = True

                                'create new row
                                rowNew = dtComp.NewRow
                                rowNew("SM_SeasonID") = m_iSelectedSeasonID
                                rowNew("RoomTypeID") = iRTID
                                ' The new row takes its plan code ID from column 11, while the
                                ' vesting lookup below converts the column 2 text.
                                rowNew("PlanCodeID") = CInt(grdGRAlloc(iRow, 11))
                                rowNew("WD_ConfirmCodeID") = CInt(grdGRAlloc(iRow, 4))
                                rowNew("WE_ConfirmCodeID") = CInt(grdGRAlloc(iRow, 5))
                                rowNew("WD_CXLCodeID") = CInt(grdGRAlloc(iRow, 6))
                                rowNew("WE_CXLCodeID") = CInt(grdGRAlloc(iRow, 7))
                                rowNew("Allocated") = CInt(grdGRAlloc(iRow, 8))
                                dtComp.Rows.Add(rowNew)
                            End If

                            'Update corresponding rows in Vest DataTable
                            iPlanCodeID = SiteMinder.GetSMPlanCodeID(CStr(grdGRAlloc(iRow, 2)))
                            dv2.RowFilter = "PlanCodeID=" & iPlanCodeID & " AND SM_SeasonID = " & m_iSelectedSeasonID
                            dv2.RowStateFilter = DataViewRowState.CurrentRows
                            For Each drv In dv2
                                drv.BeginEdit()
                                drv("WD_ConfirmCodeID") = CInt(grdGRAlloc(iRow, 4))
                                drv("WE_ConfirmCodeID") = CInt(grdGRAlloc(iRow, 5))
                                drv("WD_CXLCodeID") = CInt(grdGRAlloc(iRow, 6))
                                drv("WE_CXLCodeID") = CInt(grdGRAlloc(iRow, 7))
                                drv.EndEdit()
                                bModified = True
                            Next

                            ' Column 0 becomes 0 because the new row's real ID is only known after
                            ' the table is written and the grid reloaded.
                            grdGRAlloc(iRow, 0) = 0
                            grdGRAlloc(iRow, 9) = False
                            bCreated = True
                        End If

                    End If

                End If

                ' Clears the changed flag on every row, processed or not, so a second call does
                ' nothing until rows are flagged again.
                grdGRAlloc(iRow, 9) = False
                iRow += 1
            End While

            ' If any new rows to be added then write them to DB and get new DiscountID
            If bCreated Then
                ' bCreated is set by every handled row, deletes included, so the discount table is
                ' written whenever any flagged row was processed.
                SiteMinder.UpdateTable(dtComp)
                ' AcceptChanges must follow UpdateTable. It resets every row to Unchanged and
                ' drops rows marked deleted, so calling it first would leave nothing pending.
                dtComp.AcceptChanges()
            End If

            ' For the vesting table there are no new rows so no need to write them
            '   to DB and retrieve new DiscountIDs. Therefore, just write the updates to the table and accept changes

            If bModified Then
                SiteMinder.UpdateTable(dtVest)
                dtVest.AcceptChanges()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs before grdGRRT's selection moves. It saves edits for the room type being left, then
    ''' loads allocations for the new one.
    ''' </summary>
    Private Sub grdGRRT_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdGRRT.BeforeRowColChange

        ' Changes made while the form loads or the grids are rebuilt are ignored.
        If Not bFormLoaded Then
            Exit Sub
        End If

        ' set current RT row so can figure out RT allocations below
        m_RowRT = e.NewRange.r2
        ' -1 records that no allocation row has been changed since this room type was selected.
        m_LastAllocRowChanged = -1 'reset so know Alloc was not changed

        ' Get Disccount and plan rates for this SM Room Type and this season
        If e.NewRange.r2 > 0 Then

            ' Only a move to a different data row triggers save and reload. Moving between columns
            ' of the same row does not.
            If e.OldRange.r2 <> e.NewRange.r2 Then

                If mdtGRRT.Rows.Count > 0 AndAlso grdGRRT.Rows.Count > 1 Then

                    If e.NewRange.r1 > 0 And e.NewRange.r1 > 0 Then

                        If Not m_bFirstInit Then
                            ' ApplyDiscounts caps allocations with m_RowRT and m_iSelected_GRRTID.
                            ' The old row is put back briefly, and the selected ID is not replaced
                            ' until after the save.
                            m_RowRT = e.OldRange.r2
                            ApplyDiscounts()
                            m_RowRT = e.NewRange.r2
                            ApplyRoomTypes()
                        End If

                        ' Column 0 of grdGRRT holds the room type ID. -1 marks a room type row not
                        ' yet saved, whose allocation panel is hidden.
                        m_iSelected_GRRTID = CInt(grdGRRT(e.NewRange.r2, 0))
                        If m_iSelected_GRRTID <> -1 Then  ' -1 is representing a new RT
                            m_iSelected_VMRTID = SiteMinder.GetVMRoomTypeID(m_iSelected_GRRTID)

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
                    m_iSelected_GRRTID = -1
                    m_iSelected_VMRTID = -1
                    GroupBox6.Visible = False
                    GroupBox6.Enabled = False
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Scans all grid rows, header included, for a column 11 value equal to PlanCodeID. Returns
    ''' False on an empty grid or when nothing matches.
    ''' </summary>
    Private Function PlanCodeInAllocGrid(ByVal PlanCodeID As Integer) As Boolean
        Dim iRow As Integer = 0

        PlanCodeInAllocGrid = False
        While iRow < grdGRAlloc.Rows.Count

            If grdGRAlloc(iRow, 11) = PlanCodeID Then
                PlanCodeInAllocGrid = True
                Exit While
            End If

            iRow += 1
        End While

    End Function

    ''' <summary>
    ''' Removes every row whose plan code cell is empty or only blanks. After each removal the scan
    ''' restarts at row 0, because RemoveItem shifts later rows up. Blanks at rows 3 and 5 take
    ''' three passes: remove 3, remove the shifted 4, then find none.
    ''' </summary>
    Private Sub RemoveBlankRows()
        Dim iRow As Integer
        Dim bDone As Boolean = False
        While Not bDone
            iRow = 0
            Dim bFound As Boolean = False
            While iRow < grdGRAlloc.Rows.Count And Not bFound
                If (grdGRAlloc(iRow, 2) Is Nothing) Then
                    bFound = True
                    grdGRAlloc.RemoveItem(iRow)
                ElseIf Trim(CStr(grdGRAlloc(iRow, 2))) = "" Then
                    bFound = True
                    grdGRAlloc.RemoveItem(iRow)
                End If
                iRow += 1
            End While
            If Not bFound Then
                bDone = True
            End If
        End While

    End Sub

    ''' <summary>
    ''' Rebuilds grdGRAlloc from the plan codes of the selected season and room type, marking plan
    ''' codes that already have a discount as allowed.
    ''' </summary>
    Private Sub PopulateAllocations()
        Dim row As Integer
        Dim mVMRoomTypeID As Integer
        Dim bCurSetting As Boolean

        ' bFormLoaded is cleared while the grid is rebuilt so the selection handler exits early.
        ' The saved value is restored at the end.
        bCurSetting = bFormLoaded
        bFormLoaded = False
        mdtAlloc.Clear()
        If m_iSelected_GRRTID = -1 Then
            GroupBox6.Visible = True
            GroupBox6.Enabled = False
        ElseIf m_iSelectedSeasonID > 0 Then

            mVMRoomTypeID = SiteMinder.GetVMRoomTypeID(m_iSelected_GRRTID)

            mdtAlloc = SiteMinder.GetPlanCodesBySeasonRT(m_iSelectedSeasonID, mVMRoomTypeID, 0)

            m_dvLU = Nothing
            m_dvLU = New DataView(mdtAlloc)
            ' load allocations for this season and rt

            ' Set up fixed columns and headers
            With grdGRAlloc
                'Cleanup grid
                row = 0
                .Clear(ClearFlags.Content)
                ' One header row plus one spare row, and each data row adds one more. Three plan
                ' codes give five rows filled at 1 to 3. The blank row 4 is removed by
                ' RemoveBlankRows, leaving four.
                .Rows.Count = 2

                ' COLUMNS
                .Item(0, 1) = m_sMsg_5_UC_ALLOW
                .Item(0, 2) = m_sMsg_7_UC_PLAN_CD
                .Item(0, 3) = m_sMsg_10_UC_VM_DISC_CD
                .Item(0, 4) = m_sMsg_10_UC_WD_CONFIRM
                .Item(0, 5) = m_sMsg_10_UC_WE_CONFIRM
                .Item(0, 6) = m_sMsg_6_UC_WD_CXL
                .Item(0, 7) = m_sMsg_6_UC_WE_CXL
                .Item(0, 8) = m_sMsg_7_UC_N_ALLOC
                ' The allocation column is hidden and read-only. ApplyDiscounts still reads and
                ' caps it.
                .Cols(8).AllowEditing = False
                .Cols(8).Visible = False


                bFormLoaded = False
                While row < mdtAlloc.Rows.Count
                    .Rows.Add()
                    ' Fill in row contents
                    If mVMRoomTypeID > 0 Then

                        ' A plan code counts as allowed only when its row matches this season and
                        ' VM room type and carries a real discount ID. All other rows show -1,
                        ' unchecked, and allocation "0".
                        If CInt(mdtAlloc.Rows(row)("SM_SeasonID")) = m_iSelectedSeasonID AndAlso CInt(mdtAlloc.Rows(row)("RoomTypeID")) = mVMRoomTypeID AndAlso CInt(mdtAlloc.Rows(row)("SM_DiscountID")) <> -1 Then
                            .Item(row + 1, 0) = CInt(mdtAlloc.Rows(row)("SM_DiscountID"))
                            .Item(row + 1, 1) = True
                            .Item(row + 1, 8) = CStr(mdtAlloc.Rows(row)("Allocated"))
                        Else

                            .Item(row + 1, 0) = -1
                            .Item(row + 1, 1) = False
                            .Item(row + 1, 8) = "0"

                        End If
                    Else
                        .Item(row + 1, 0) = -1
                        .Item(row + 1, 1) = False
                        .Item(row + 1, 8) = "0"
                    End If

                    .Item(row + 1, 2) = CStr(mdtAlloc.Rows(row)("PlanCode"))
                    .Item(row + 1, 3) = CStr(mdtAlloc.Rows(row)("DiscountCode"))
                    .Item(row + 1, 4) = CInt(mdtAlloc.Rows(row)("WD_ConfirmCodeID"))
                    .Item(row + 1, 5) = CInt(mdtAlloc.Rows(row)("WE_ConfirmCodeID"))
                    .Item(row + 1, 6) = CInt(mdtAlloc.Rows(row)("WD_CXLCodeID"))
                    .Item(row + 1, 7) = CInt(mdtAlloc.Rows(row)("WE_CXLCodeID"))
                    .Item(row + 1, 9) = False
                    .Item(row + 1, 10) = CBool(mdtAlloc.Rows(row)("ParticipationReq"))
                    .Item(row + 1, 11) = CInt(mdtAlloc.Rows(row)("SM_PlanCodeID"))
                    row += 1
                End While
                ' Sorts data rows by plan code text before the blank spare row is removed.
                .Sort(SortFlags.Ascending, 2)
                GroupBox6.Enabled = True
                grdGRAlloc.Visible = True
                grdGRAlloc.Enabled = True

                ' Removes the spare row left by Rows.Count = 2. With no plan codes that leaves
                ' only the header.
                RemoveBlankRows()
            End With
        End If

        ' Restores the caller's bFormLoaded value instead of forcing it to True.
        bFormLoaded = bCurSetting
    End Sub
End Class
