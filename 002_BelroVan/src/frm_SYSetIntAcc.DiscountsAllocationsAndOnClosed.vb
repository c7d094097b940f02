' Manages which rate plan and discount codes are allocated to the selected Synxis room type and
' season, using two grids. Selecting a row in grdSyRT first saves the room type being left
' (ApplyDiscounts, then ApplyRoomTypes) and then reloads grdSyAlloc through PopulateAllocations.
' Edits in grdSyAlloc are validated, may add or delete yield seasonal discounts straight away, and
' set a per-row dirty flag in column 9. ApplyDiscounts later reads that flag and writes the rows
' into the discount tables. The shared bFormLoaded flag keeps the grid handlers quiet while the
' code fills the grids, and closing the form saves through sbSaveData.
Option Compare Text
Imports BelroVan.Business

Partial Public Class frm_SYSetIntAcc
    Inherits System.Windows.Forms.Form
    'Used for Synxis Property

#Region " Local Message Variables "
#End Region


#Region " Member Variables "


#End Region

#Region " fx Synxis "
    ''' <summary>
    ''' Pushes the dirty rows of grdSyAlloc into the discount tables for the room type and season
    ''' now selected. The grid columns used are: 0 discount ID (-1 means none yet), 1 allocated
    ''' checkbox, 2 plan code text, 4 to 7 confirm and cancel codes, 8 allocated count, 9 dirty flag
    ''' and 11 SY_PlanCodeID. Both tables are saved only if something in them changed.
    ''' </summary>
    Private Sub ApplyDiscounts()
        Dim kdt As New DataTable
        Dim cnt As Integer
        Dim kdr As DataRow
        Dim bapply As Boolean
        Dim zdt As New DataTable
        Dim add_kdt As New DataTable
        Dim RoomTypeID As Integer
        Dim PlanCodeID As Integer
        Dim modified_add As Boolean
        Dim dv_syrt As DataView
        Dim dv_allocs As DataView
        ' Nothing is written unless both a room type and a season are selected.
        If m_iSelected_SyRTID > 0 AndAlso m_iSelectedSeasonID > 0 Then

            RoomTypeID = SynXis.GetVMRoomTypeID(m_iSelected_SyRTID)
            m_iSelected_VMRTID = RoomTypeID
            ' Both tables are read for the same season and room type and differ only in the last
            ' argument. Rows in kdt are added, edited or deleted here; rows in add_kdt only
            ' receive copied confirm and cancel codes.
            kdt = SynXis.GetDiscount(m_iSelectedSeasonID, RoomTypeID, 0)
            add_kdt = SynXis.GetDiscount(m_iSelectedSeasonID, RoomTypeID, 1)

            ' Row 0 of grdSyAlloc is the header, so the scan starts at row 1.
            cnt = 1
            bapply = False
            modified_add = False
            Do While cnt < grdSyAlloc.Rows.Count
                '******************************************************
                ' Handle discounts that are to be added or removed
                '******************************************************
                If CBool(grdSyAlloc.Item(cnt, 9)) Then               'if added or removing discount(s)
                    If IsNumeric(CStr(grdSyAlloc.Item(cnt, 0))) Then       'if there is a discount code on this row

                        ' Narrows kdt to the one discount row for this grid row's ID. Only the
                        ' existing-discount branch below uses it.
                        dv_syrt = New DataView(kdt, "SY_DiscountID=" & CStr(grdSyAlloc.Item(cnt, 0)), "SY_DiscountID", DataViewRowState.CurrentRows)
                        dv_allocs = New DataView(add_kdt)    'uses all the allocations from the mapped RTs and apply conf code and cxl codes

                        'if it is not a new discount then the discountID must not be -1
                        If CInt(grdSyAlloc.Item(cnt, 0)) <> -1 Then 'implies the discount was already created in the seasonaldiscount table so will need to be deleted
                            ' Unchecked rows with a real discount ID are removals: the matching
                            ' kdt row is deleted.
                            If Not CBool(grdSyAlloc.Item(cnt, 1)) Then  'step1: Disc is being removed from the rt-season
                                Dim dv As DataRowView
                                For Each dv In dv_syrt         'there should be only one dv in this view as the Where should return one dv only
                                    'Note: removing a discount from Synxis will automatically completely remove it from the Synxis server
                                    If SynXis.UpdateCRSStatus(CStr(grdSyAlloc.Item(cnt, 2))) Then
                                        m_dAuditDate = Utility.AccountingTimeStamp().Date
                                        ' Clamps the form's season dates to the window from the
                                        ' audit date to the audit date plus MaxGDSDays. For
                                        ' example, with MaxGDSDays = 30 and audit date D, a season
                                        ' from D-5 to D+40 becomes D to D+30. These fields persist
                                        ' on the form after this method returns.
                                        If m_dSeasonStartDate < m_dAuditDate.AddDays(SynXis.MaxGDSDays) Then
                                            Dim al As New ArrayList

                                            al.Clear()

                                            'remove beyond yr is done automatically in the SPs
                                            If m_dSeasonStartDate < m_dAuditDate Then
                                                m_dSeasonStartDate = m_dAuditDate
                                            End If
                                            If m_dSeasonEndDate > m_dAuditDate.AddDays(SynXis.MaxGDSDays) Then
                                                m_dSeasonEndDate = m_dAuditDate.AddDays(SynXis.MaxGDSDays)
                                            End If
                                        End If
                                    End If
                                    ' Deleting through the view marks the DataRow as Deleted
                                    ' rather than removing it. That lets UpdateTable(kdt) send the
                                    ' delete, and AcceptChanges then drops the row.
                                    dv.BeginEdit()
                                    dv.Delete()
                                    dv.EndEdit()
                                Next
                            Else   'step1: Disc is being updated for confirm and cxl codes the rt-season
                                Dim ss As String
                                ss = Format(m_dSeasonStartDate, "MM/dd/yy") & "~" & Format(m_dSeasonEndDate, "MM/dd/yy") & "~" & RoomTypeID & "~" & CStr(grdSyAlloc.Item(cnt, 2))
                                ' Here the status result is ignored; the update goes ahead anyway.
                                SynXis.UpdateCRSStatus(CStr(grdSyAlloc.Item(cnt, 2)))
                                ' Caps the allocated count at the room count of the room type row
                                ' being applied. For example, 12 allocated against 10 rooms
                                ' becomes 10. Without a grdSyRT row (m_RowRT <= 0), the cap comes
                                ' from TotalNumberRooms in mdtSyRT for the selected SyRTID.
                                If m_RowRT > 0 Then
                                    If CInt(grdSyAlloc.Item(cnt, 8)) > CInt(grdSyRT.Item(m_RowRT, 2)) Then
                                        grdSyAlloc.Item(cnt, 8) = CInt(grdSyRT.Item(m_RowRT, 2))
                                    End If
                                Else
                                    Dim dv_1 As DataView
                                    Dim drv As DataRowView

                                    dv_1 = New DataView(mdtSyRT, "SY_RoomTypeID=" & CStr(m_iSelected_SyRTID), "SY_RoomTypeID", DataViewRowState.CurrentRows)
                                    For Each drv In dv_1
                                        If CInt(grdSyAlloc.Item(cnt, 8)) > CInt(drv("TotalNumberRooms")) Then
                                            grdSyAlloc.Item(cnt, 8) = CInt(drv("TotalNumberRooms"))
                                        End If
                                    Next

                                End If

                                Dim drv_cr As DataRowView
                                ' Copies the edited codes and the capped allocation into the
                                ' existing discount row.
                                For Each drv_cr In dv_syrt
                                    drv_cr.BeginEdit()
                                    drv_cr("WD_ConfirmCodeID") = CInt(grdSyAlloc.Item(cnt, 4))
                                    drv_cr("WE_ConfirmCodeID") = CInt(grdSyAlloc.Item(cnt, 5))
                                    drv_cr("WD_CXLCodeID") = CInt(grdSyAlloc.Item(cnt, 6))
                                    drv_cr("WE_CXLCodeID") = CInt(grdSyAlloc.Item(cnt, 7))
                                    drv_cr("Allocated") = CInt(grdSyAlloc.Item(cnt, 8))
                                    drv_cr.EndEdit()
                                Next

                                ' The plan code ID is resolved from the plan code text in column
                                ' 2, not taken from column 11 as the insert path below does.
                                PlanCodeID = SynXis.GetSyPlanCodeID(CStr(grdSyAlloc.Item(cnt, 2)))

                                ' Every add_kdt row for this plan code and season gets the same
                                ' codes. modified_add becomes true only if at least one row
                                ' matched, so add_kdt is saved only then.
                                dv_allocs.RowFilter = "PlanCodeID=" & PlanCodeID & " AND SY_SeasonID = " & m_iSelectedSeasonID
                                dv_allocs.RowStateFilter = DataViewRowState.CurrentRows
                                Dim drv_alc As DataRowView
                                For Each drv_alc In dv_allocs
                                    drv_alc.BeginEdit()
                                    drv_alc("WD_ConfirmCodeID") = CInt(grdSyAlloc.Item(cnt, 4))
                                    drv_alc("WE_ConfirmCodeID") = CInt(grdSyAlloc.Item(cnt, 5))
                                    drv_alc("WD_CXLCodeID") = CInt(grdSyAlloc.Item(cnt, 6))
                                    drv_alc("WE_CXLCodeID") = CInt(grdSyAlloc.Item(cnt, 7))
                                    drv_alc.EndEdit()
                                    modified_add = True

                                Next
                            End If
                            ' Resets the discount ID and dirty flag once the row has been handled.
                            grdSyAlloc.Item(cnt, 0) = -1
                            grdSyAlloc.Item(cnt, 9) = False
                            bapply = True

                            '*********************************************************************
                            ' Add discounts not previously assigned to the rt-season
                            '*********************************************************************
                        ElseIf CInt(grdSyAlloc.Item(cnt, 0)) = -1 Then  'discount ID -1 implies created on the fly
                            ' Only a checked row with no discount yet gets a new kdt row. An
                            ' unchecked one only has its codes copied to add_kdt.
                            If CBool(grdSyAlloc.Item(cnt, 1)) Then
                                Dim ss As String
                                ss = Format(m_dSeasonStartDate, "MM/dd/yy") & "~" & Format(m_dSeasonEndDate, "MM/dd/yy") & "~" & RoomTypeID & "~" & CStr(grdSyAlloc.Item(cnt, 2))
                                SynXis.UpdateCRSStatus(CStr(grdSyAlloc.Item(cnt, 2)))
                                bapply = True
                                ' The new row is in the Added state, so UpdateTable(kdt) inserts
                                ' it.
                                kdr = kdt.NewRow
                                kdr("SY_SeasonID") = m_iSelectedSeasonID
                                kdr("RoomTypeID") = RoomTypeID
                                kdr("PlanCodeID") = CInt(grdSyAlloc.Item(cnt, 11))
                                kdr("WD_ConfirmCodeID") = CInt(grdSyAlloc.Item(cnt, 4))
                                kdr("WE_ConfirmCodeID") = CInt(grdSyAlloc.Item(cnt, 5))
                                kdr("WD_CXLCodeID") = CInt(grdSyAlloc.Item(cnt, 6))
                                kdr("WE_CXLCodeID") = CInt(grdSyAlloc.Item(cnt, 7))
                                kdr("Allocated") = CInt(grdSyAlloc.Item(cnt, 8))
                                kdt.Rows.Add(kdr)

                            End If
                            PlanCodeID = SynXis.GetSyPlanCodeID(CStr(grdSyAlloc.Item(cnt, 2)))

                            dv_allocs.RowFilter = "PlanCodeID=" & PlanCodeID & " AND SY_SeasonID = " & m_iSelectedSeasonID
                            dv_allocs.RowStateFilter = DataViewRowState.CurrentRows
                            Dim drv_alc As DataRowView
                            For Each drv_alc In dv_allocs
                                drv_alc.BeginEdit()
                                drv_alc("WD_ConfirmCodeID") = CInt(grdSyAlloc.Item(cnt, 4))
                                drv_alc("WE_ConfirmCodeID") = CInt(grdSyAlloc.Item(cnt, 5))
                                drv_alc("WD_CXLCodeID") = CInt(grdSyAlloc.Item(cnt, 6))
                                drv_alc("WE_CXLCodeID") = CInt(grdSyAlloc.Item(cnt, 7))
                                drv_alc.EndEdit()
                                modified_add = True
                            Next
                            ' Rows handled as new have their discount ID column set to 0.
                            grdSyAlloc.Item(cnt, 0) = 0
                            grdSyAlloc.Item(cnt, 9) = False
                            bapply = True
                        End If
                    End If
                End If
                ' The dirty flag is cleared on every row, including rows that were skipped because
                ' column 0 was not numeric.
                grdSyAlloc.Item(cnt, 9) = False
                cnt = cnt + 1
            Loop
            ' AcceptChanges runs after the save so the same adds, edits and deletes are not sent
            ' again on the next call.
            If bapply Then
                SynXis.UpdateTable(kdt)
                kdt.AcceptChanges()
            End If
            If modified_add Then
                SynXis.UpdateTable(add_kdt)
                add_kdt.AcceptChanges()
            End If

        End If
    End Sub
#End Region
#Region "Handlers"
    ''' <summary>
    ''' Runs before the room type selection moves, so the room type being left is saved before the
    ''' new one is loaded.
    ''' </summary>
    Private Sub grdSyRT_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdSyRT.BeforeRowColChange
        ' bFormLoaded is false while the grids are filled in code, so programmatic moves are
        ' ignored.
        If bFormLoaded Then
            m_RowRT = e.NewRange.r2
            ' Resetting the last edited allocation row restarts the same-row check that
            ' grdSyAlloc_AfterEdit uses under the CRSynXis license.
            m_LastAllocRowChanged = -1

            ' Acts only when the selection moves to a different data row; row 0 is the header.
            If e.NewRange.r2 > 0 AndAlso e.OldRange.r2 <> e.NewRange.r2 Then
                If mdtSyRT.Rows.Count > 0 AndAlso grdSyRT.Rows.Count > 1 Then
                    'If everything is good and a new Row Range is being selected
                    If e.NewRange.r1 > 0 And e.NewRange.r1 > 0 Then
                        ' The order matters. m_RowRT is pointed back at the old row so
                        ' ApplyDiscounts caps allocations against the room type being left, while
                        ' m_iSelected_SyRTID still holds that old ID. Only after ApplyRoomTypes
                        ' does the selection switch. Reordering would save the old edits under the
                        ' new room type.
                        If Not m_bFirstInit Then
                            m_RowRT = e.OldRange.r2
                            ApplyDiscounts()
                            m_RowRT = e.NewRange.r2
                            ApplyRoomTypes()      'Saves the data before populating with a new row and calls update season
                        End If
                        ' Column 0 of grdSyRT holds the Synxis room type ID. A value of -1 means
                        ' the row has no mapping, so the allocation group is hidden.
                        m_iSelected_SyRTID = CInt(grdSyRT.Item(e.NewRange.r2, 0))
                        If m_iSelected_SyRTID <> -1 Then
                            m_iSelected_VMRTID = SynXis.GetVMRoomTypeID(m_iSelected_SyRTID)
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
                    ' With no room type data, the selection is cleared and the allocation group is
                    ' hidden.
                    m_iSelected_SyRTID = -1
                    m_iSelected_VMRTID = -1
                    GroupBox6.Visible = False
                    GroupBox6.Enabled = False
                End If
            End If
        End If
    End Sub

#End Region

#Region " Utility Methods "

    'If the plancodeid is not located in the allocation grid then return false, otherwise return true
    Private Function PlanCodeInAllocGrid(ByVal PlanCodeID As Integer) As Boolean
        ' Scans from row 0, header included, and returns True at the first row whose column 11
        ' equals the ID. An empty grid returns False.
        Dim i As Integer
        i = 0
        PlanCodeInAllocGrid = False
        Do While i < grdSyAlloc.Rows.Count
            If grdSyAlloc.Item(i, 11) = PlanCodeID Then
                PlanCodeInAllocGrid = True
                Exit Function
            End If
            i = i + 1
        Loop
    End Function

    ''' <summary>
    ''' Removes every row whose plan code (column 2) is Nothing or blank. The scan restarts from row
    ''' 0 after each removal because RemoveItem shifts the rows below it up. It stops after a full
    ''' pass removes nothing, so three blank rows take four passes.
    ''' </summary>
    Private Sub RemoveBlankRows()
        Dim i As Integer
        Dim bEverythingRemoved As Boolean
        Dim bItemRemoved As Boolean
        bEverythingRemoved = False
        Do While Not bEverythingRemoved
            i = 0
            bItemRemoved = False
            Do While i < grdSyAlloc.Rows.Count And Not bItemRemoved
                If grdSyAlloc.Item(i, 2) Is Nothing OrElse Trim(CStr(grdSyAlloc.Item(i, 2))) = "" Then
                    bItemRemoved = True
                    grdSyAlloc.RemoveItem(i)
                End If
                i = i + 1
            Loop
            If Not bItemRemoved Then
                bEverythingRemoved = True
            End If
        Loop
    End Sub


    ''' <summary>
    ''' Rebuilds grdSyAlloc from the plan codes of the selected season and room type. Grid handlers
    ''' are suppressed while it runs.
    ''' </summary>
    Private Sub PopulateAllocations()   'Populates the allocation grid for the selected room type
        Dim i As Integer
        Dim RoomTypeID As Integer
        Dim bc_tmp As Boolean

        ' Saves bFormLoaded and turns it off, so the cell writes, the sort and the row removals
        ' below do not trigger grdSyAlloc_AfterEdit.
        bc_tmp = bFormLoaded
        bFormLoaded = False

        mdtAlloc.Clear()

        ' With no room type mapped, the group is shown but disabled and the grid is left empty.
        If m_iSelected_SyRTID = -1 Then
            GroupBox6.Visible = True
            GroupBox6.Enabled = False
            Exit Sub
        End If

        RoomTypeID = SynXis.GetVMRoomTypeID(m_iSelected_SyRTID)

        mdtAlloc = SynXis.GetPlanCodesBySeasonRT(m_iSelectedSeasonID, RoomTypeID, 0)

        ' m_dvLU is rebuilt over the new table because grdSyAlloc_AfterEdit uses it to find
        ' DiscountCodeID by discount code.
        m_dvLU = Nothing
        m_dvLU = New DataView(mdtAlloc)

        i = 0
        grdSyAlloc.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        ' Starts with the header row plus one spare row. Each Rows.Add appends a row, but data is
        ' written to row i+1, so one blank row is left over. For example, 3 plan codes give 5
        ' rows: data in rows 1 to 3 and a blank row 4, which RemoveBlankRows deletes.
        grdSyAlloc.Rows.Count = 2

        grdSyAlloc.Item(0, 1) = m_sMsg_5_UC_ALLOW
        grdSyAlloc.Item(0, 2) = m_sMsg_7_UC_PLAN_CD
        grdSyAlloc.Item(0, 3) = m_sMsg_10_UC_VM_DISC_CD
        grdSyAlloc.Item(0, 4) = m_sMsg_10_UC_WD_CONFIRM
        grdSyAlloc.Item(0, 5) = m_sMsg_10_UC_WE_CONFIRM
        grdSyAlloc.Item(0, 6) = m_sMsg_6_UC_WD_CXL
        grdSyAlloc.Item(0, 7) = m_sMsg_6_UC_WE_CXL
        grdSyAlloc.Item(0, 8) = m_sMsg_7_UC_N_ALLOC

        bFormLoaded = False
        Do While i < mdtAlloc.Rows.Count
            'populate room types based off of what is allocated for this room-season
            grdSyAlloc.Rows.Add()
            If RoomTypeID > 0 Then
                ' A plan code counts as already allocated only when its row matches this season
                ' and room type and carries a real discount ID. Otherwise the grid row starts as
                ' unallocated with an allocated count of "0".
                If CInt(mdtAlloc.Rows(i)("SY_SeasonID")) = m_iSelectedSeasonID AndAlso CInt(mdtAlloc.Rows(i)("RoomTypeID")) = RoomTypeID AndAlso CInt(mdtAlloc.Rows(i)("SY_DiscountID")) <> -1 Then
                    grdSyAlloc.Item(i + 1, 0) = CInt(mdtAlloc.Rows(i)("SY_DiscountID"))  'DiscountID
                    grdSyAlloc.Item(i + 1, 1) = True        'Allocated or not
                    grdSyAlloc.Item(i + 1, 8) = CStr(mdtAlloc.Rows(i)("Allocated"))
                Else
                    grdSyAlloc.Item(i + 1, 0) = -1       'DiscountID
                    grdSyAlloc.Item(i + 1, 1) = False       'Allocated or not
                    grdSyAlloc.Item(i + 1, 8) = "0"
                End If
            Else  'set everything to false or the value corresponding to none
                grdSyAlloc.Item(i + 1, 0) = -1       'DiscountID
                grdSyAlloc.Item(i + 1, 1) = False       'Allocated or not
                grdSyAlloc.Item(i + 1, 8) = "0"
            End If
            grdSyAlloc.Item(i + 1, 2) = CStr(mdtAlloc.Rows(i)("PlanCode"))
            grdSyAlloc.Item(i + 1, 3) = CStr(mdtAlloc.Rows(i)("DiscountCode"))
            grdSyAlloc.Item(i + 1, 4) = CInt(mdtAlloc.Rows(i)("WD_ConfirmCodeID"))
            grdSyAlloc.Item(i + 1, 5) = CInt(mdtAlloc.Rows(i)("WE_ConfirmCodeID"))
            grdSyAlloc.Item(i + 1, 6) = CInt(mdtAlloc.Rows(i)("WD_CXLCodeID"))
            grdSyAlloc.Item(i + 1, 7) = CInt(mdtAlloc.Rows(i)("WE_CXLCodeID"))
            ' New rows start clean; only user edits set this flag, which ApplyDiscounts reads.
            grdSyAlloc.Item(i + 1, 9) = False          'This tells whether or not the PlanCodeID has not had its seasonal discount applied at Synxis OR against the locally stored table
            grdSyAlloc.Item(i + 1, 10) = CBool(mdtAlloc.Rows(i)("ParticipationReq"))          'Participation required

            grdSyAlloc.Item(i + 1, 11) = CInt(mdtAlloc.Rows(i)("SY_PlanCodeID")) 'the state check is done on the plancodes allocation table

            i = i + 1
        Loop
        ' Rows are ordered by plan code text before the leftover blank row is removed.
        grdSyAlloc.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 2)        'This command must be enclosed in the bFormLoaded in order to prevent the calls to PopulateAllocations from recursively calling  grdSyAlloc_After_Edit

        GroupBox6.Enabled = True
        grdSyAlloc.Visible = True
        grdSyAlloc.Enabled = True

        RemoveBlankRows()
        ' Restores the handler flag that was saved on entry.
        bFormLoaded = bc_tmp

    End Sub

    ''' <summary>
    ''' Validates user edits in grdSyAlloc, updates yield seasonal discounts depending on the
    ''' license, and marks the edited row dirty for ApplyDiscounts.
    ''' </summary>
    Private Sub grdSyAlloc_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdSyAlloc.AfterEdit
        If bFormLoaded Then
            ' Column 8 is the allocated count. An edit is rolled back to the stored value from
            ' mdtAlloc, found by SY_PlanCodeID, when the CRS status check fails or when the new
            ' value is zero or less on a checked row.
            If e.Col = 8 Then


                If SynXis.UpdateCRSStatus(CStr(grdSyAlloc.Item(e.Row, 2))) = False Then 'locked plan code or there is no RT-Season record for this RT
                    MsgBox(m_sMsg_49_N_Allocated_may_not_be_changed_for_this, MsgBoxStyle.OkOnly)
                    e.Cancel = True
                    grdSyAlloc.Item(e.Row, 8) = CStr(mdtAlloc.Select("SY_PlanCodeID=" & CInt(grdSyAlloc.Item(e.Row, 11)))(0)("Allocated"))
                    Exit Sub

                ElseIf CInt(grdSyAlloc.Item(e.Row, 8)) <= 0 AndAlso CBool(grdSyAlloc.Item(e.Row, 1)) Then
                    MsgBox(m_sMsg_58_Cannot_set_to_Zero_Please_uncheck_thi, MsgBoxStyle.OkOnly)
                    e.Cancel = True
                    grdSyAlloc.Item(e.Row, 8) = CStr(mdtAlloc.Select("SY_PlanCodeID=" & CInt(grdSyAlloc.Item(e.Row, 11)))(0)("Allocated"))
                    Exit Sub


                End If
            End If

            ' For an unchecked row, the condition reduces to: no CRSynXis license, or the previous
            ' allocation edit was on this same row. So under that license, a discount is deleted
            ' only on a second edit of the same row since the room type selection last changed.
            If Not (CBool(grdSyAlloc.Item(e.Row, 1))) Then
                ' CRS doesn't handle gliding so then we delete the season discount from userdisc_tbl first before having a single disc column for the entire stay
                If Not Globals.LicenseKey.CRSynXis OrElse Not (m_LastAllocRowChanged = -1 Or Not m_LastAllocRowChanged = e.Row) Then
                    If m_iSelectedVMSeasonID > 0 AndAlso m_iSelected_VMRTID > 0 Then
                        m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                        ' Single quotes in the discount code are doubled for the RowFilter
                        ' expression, so A'B becomes 'A''B'. When several rows match, only the
                        ' first is used.
                        m_dvLU.RowFilter = "DiscountCode='" & Replace(Trim(CStr(grdSyAlloc.Item(e.Row, 3))), "'", "''") & "'"
                        If m_dvLU.Count > 0 Then
                            m_drv = m_dvLU.Item(0)
                            SynXis.DeleteYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, CInt(m_drv("DiscountCodeID")))
                        End If
                    End If
                End If

            ElseIf CBool(grdSyAlloc.Item(e.Row, 1)) Then
                ' Checking a row adds the yield seasonal discount at once, but only without the
                ' CRSynXis license.
                If Not Globals.LicenseKey.CRSynXis Then
                    If m_iSelectedVMSeasonID > 0 AndAlso m_iSelected_VMRTID > 0 Then
                        m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                        m_dvLU.RowFilter = "DiscountCode='" & Replace(Trim(CStr(grdSyAlloc.Item(e.Row, 3))), "'", "''") & "'"
                        If m_dvLU.Count > 0 Then
                            m_drv = m_dvLU.Item(0)
                            SynXis.AddYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, CInt(m_drv("DiscountCodeID")))
                        End If
                    End If
                End If
            End If
            m_LastAllocRowChanged = e.Row

            ' Marks the row dirty so the next ApplyDiscounts processes it.
            grdSyAlloc.Item(e.Row, 9) = True


            '******************************************************
            'If allocated set the AbsoluteNumber that's being allocated
            '******************************************************
            If e.Col = 1 Then
                If CBool(grdSyAlloc.Item(e.Row, 1)) Then
                    If IsNumeric(grdSyRT.Item(grdSyRT.Row, 2)) Then
                        grdSyAlloc.Item(e.Row, 8) = CInt(grdSyRT.Item(grdSyRT.Row, 2))
                    End If
                End If
            End If
        End If
    End Sub


#End Region

#Region " Interface "

    'Handles the change in state
    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        ' Saves the data before the base method raises the Closed event.
        sbSaveData()
        MyBase.OnClosed(e)
    End Sub
#End Region

End Class
