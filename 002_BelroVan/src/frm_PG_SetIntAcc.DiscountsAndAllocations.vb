' Keeps the allocation grid grdGRAlloc in step with the discount records for the selected season
' and room type. When the user moves to another row of grdGRRT, the handler first writes the
' previous selection's edited rows back through ApplyDiscounts and ApplyRoomTypes, then loads the
' new room type's plan codes with PopulateAllocations. ApplyDiscounts acts only on rows whose
' column 9 flag is set: it deletes, updates or adds rows in one discount table, copies confirm and
' cancel codes into a second table, queues entries in m_aCmdList, and saves whichever tables
' changed. The methods share form fields such as m_iSelected_GRRTID, m_iSelectedSeasonID, m_RowRT
' and bFormLoaded, and rely on the same fixed grid column positions.
Option Compare Text

Imports C1.Win.C1FlexGrid

Partial Public Class frm_PG_SetIntAcc
    Inherits System.Windows.Forms.Form

#Region " Form Code "

    ''' <summary>
    ''' Writes the flagged rows of grdGRAlloc back to the discount data, and does nothing unless
    ''' both m_iSelected_GRRTID and m_iSelectedSeasonID are positive. Column 0 holds the discount
    ''' ID, where -1 means no record yet. Column 1 is the allow check box and column 9 the changed
    ''' flag.
    ''' </summary>
    Private Sub ApplyDiscounts()
        Dim dtw As New DataTable
        Dim dt As New DataTable
        Dim dtd As New DataTable
        Dim i As Integer
        Dim dWerk As DataRowView
        Dim nrow As DataRow
        Dim bRowAdd As Boolean
        Dim bRowdAdd As Boolean
        Dim VMRTID As Integer
        Dim s As String
        Dim PlanCodeID As Integer

        If m_iSelected_GRRTID > 0 AndAlso m_iSelectedSeasonID > 0 Then
            VMRTID = BelroVan.Business.Pegasus.GetVMRoomTypeID(m_iSelected_GRRTID)
            m_iSelected_VMRTID = VMRTID '* ADDED vp-169: Performance tweaks (12/2013)
            ' dt (flag 0) carries Allocated and is deleted from, edited and added to. dtd (flag 1)
            ' only receives copies of the confirm and cancel codes through the plan code lookup.
            dt = BelroVan.Business.Pegasus.GetDiscount(m_iSelectedSeasonID, VMRTID, 0) '* vp-169: Performance tweaks (12/2013)
            dtd = BelroVan.Business.Pegasus.GetDiscount(m_iSelectedSeasonID, VMRTID, 1) '* vp-169: Performance tweaks (12/2013)
            '*	Step through the Grid looking for Discount IDs.  If not -1 then run an
            '*	Update.  If found a -1 we must insert this record as a new record.
            i = 1
            ' These flags record whether dt or dtd changed, so each table is saved only when
            ' needed.
            bRowAdd = False
            bRowdAdd = False
            'Skip the first row (Grid Header)
            While i < grdGRAlloc.Rows.Count

                ' Only rows flagged in column 9 with a numeric value in column 0 are processed.
                ' Row 0, the header, is skipped because i starts at 1.
                If CBool(grdGRAlloc(i, 9)) AndAlso IsNumeric(CStr(grdGRAlloc(i, 0))) Then

                    '	Locate the Discount ID for update
                    Dim dvr As New DataView(dt, "PG_DiscountID=" & CStr(grdGRAlloc(i, 0)), "PG_DiscountID", DataViewRowState.CurrentRows)

                    ' dvrd starts unfiltered and gets a per-row filter below before it is walked.
                    Dim dvrd As New DataView(dtd)
                    If CInt(grdGRAlloc(i, 0)) <> -1 Then
                        '* Check to see if the allocation was UnChecked.
                        If Not CBool(grdGRAlloc(i, 1)) Then
                            ' An existing allocation was unchecked. For each matching discount
                            ' row, a type 3 entry is queued when UpdateCRSStatus accepts the plan
                            ' code, and the row is marked deleted in dt so the save below removes
                            ' it.
                            For Each dWerk In dvr
                                ' The key joins season start, season end, VM room type ID and plan
                                ' code with "~". The escaped slashes keep "/" literal whatever the
                                ' culture's date separator is.
                                s = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & VMRTID & "~" & CStr(grdGRAlloc(i, 2))
                                If BelroVan.Business.Pegasus.UpdateCRSStatus(grdGRAlloc(i, 2)) Then
                                    m_aCmdList.Insert(0, New BelroVan.Business.ComboArray(s, 3))
                                End If

                                dWerk.BeginEdit()
                                dWerk.Delete()
                                dWerk.EndEdit()
                            Next
                        Else
                            ' Both entries go in at index 0, so the type 4 entry added second ends
                            ' up ahead of the type 3 entry in m_aCmdList.
                            s = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & VMRTID & "~" & CStr(grdGRAlloc(i, 2))
                            If BelroVan.Business.Pegasus.UpdateCRSStatus(grdGRAlloc(i, 2)) Then
                                '* UPDATE: 5/23/2016 MUST be /BEFORE/ the insert
                                m_aCmdList.Insert(0, New BelroVan.Business.ComboArray(s, 3))
                            End If

                            '* ADD THIS ROW TO THE APPROPRIATE STRING ( 4 )
                            m_aCmdList.Insert(0, New BelroVan.Business.ComboArray(s, 4))

                            '2018_03_27 Allocation fix
                            If m_RowRT > 0 Then
                                ' Allocated (column 8) is capped at the room count in column 2 of
                                ' the selected grdGRRT row. For example, 12 allocated against 10
                                ' rooms becomes 10, while 8 is kept.
                                If CInt(grdGRAlloc(i, 8)) > CInt(grdGRRT(m_RowRT, 2)) Then
                                    grdGRAlloc(i, 8) = CInt(grdGRRT(m_RowRT, 2))
                                End If
                            Else
                                Dim drow As DataRowView
                                ' With no grdGRRT row (m_RowRT 0 or less), the cap comes from
                                ' TotalNumberRooms of the mdtGRRT rows for the selected room type.
                                Dim dvTheRts As New DataView(mdtGRRT, "PG_RoomTypeID=" & m_iSelected_GRRTID, "PG_RoomTypeID", DataViewRowState.CurrentRows)
                                For Each drow In dvTheRts
                                    If CInt(grdGRAlloc(i, 8)) > CInt(drow("TotalNumberRooms")) Then
                                        grdGRAlloc(i, 8) = CInt(drow("TotalNumberRooms"))
                                    End If
                                Next
                            End If
                            For Each dWerk In dvr
                                '	Update DB with changes
                                dWerk.BeginEdit()

                                ' Copies the confirm and cancel code IDs (columns 4 to 7) and the
                                ' capped allocation into the matching dt row.
                                dWerk("WD_ConfirmCodeID") = CInt(grdGRAlloc(i, 4))
                                dWerk("WE_ConfirmCodeID") = CInt(grdGRAlloc(i, 5))
                                dWerk("WD_CXLCodeID") = CInt(grdGRAlloc(i, 6))
                                dWerk("WE_CXLCodeID") = CInt(grdGRAlloc(i, 7))
                                dWerk("Allocated") = CInt(grdGRAlloc(i, 8))

                                dWerk.EndEdit()
                            Next

                            '* Locate the PLAN CODE CROSS WALK
                            PlanCodeID = BelroVan.Business.Pegasus.GetPGPlanCodeID(CStr(grdGRAlloc(i, 2)))
                            ' The plan code text in column 2 is turned into a plan code ID. Every
                            ' dtd row for that ID and season gets the same confirm and cancel
                            ' codes, but no allocation.
                            dvrd.RowFilter = "PlanCodeID=" & PlanCodeID & " AND PG_SeasonID = " & m_iSelectedSeasonID
                            dvrd.RowStateFilter = DataViewRowState.CurrentRows
                            For Each dWerk In dvrd
                                dWerk.BeginEdit()
                                dWerk("WD_ConfirmCodeID") = CInt(grdGRAlloc(i, 4))
                                dWerk("WE_ConfirmCodeID") = CInt(grdGRAlloc(i, 5))
                                dWerk("WD_CXLCodeID") = CInt(grdGRAlloc(i, 6))
                                dWerk("WE_CXLCodeID") = CInt(grdGRAlloc(i, 7))

                                dWerk.EndEdit()
                                bRowdAdd = True
                            Next
                        End If
                        ' Whether the row was deleted or updated, column 0 becomes -1, the flag is
                        ' cleared and dt is marked for saving.
                        grdGRAlloc(i, 0) = -1
                        grdGRAlloc(i, 9) = False
                        bRowAdd = True
                    Else

                        ' On this path column 0 is always -1: a plan code without a discount
                        ' record.
                        If CInt(grdGRAlloc(i, 0)) = -1 Then
                            ' Only a checked row creates a new dt row. An unchecked one still has
                            ' its codes copied into dtd below.
                            If CBool(grdGRAlloc(i, 1)) Then
                                s = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & VMRTID & "~" & CStr(grdGRAlloc(i, 2))
                                If BelroVan.Business.Pegasus.UpdateCRSStatus(grdGRAlloc(i, 2)) Then
                                    m_aCmdList.Insert(0, New BelroVan.Business.ComboArray(s, 3))
                                End If

                                '* ADD THIS ROW TO THE APPROPRIATE STRING ( 4 )
                                m_aCmdList.Insert(0, New BelroVan.Business.ComboArray(s, 4))

                                bRowAdd = True '* vp-200 ADDED: must add this true statement below or it never writes the data to disc.

                                '* Add row so we can update it below the loop
                                nrow = dt.NewRow
                                ' The new row takes its plan code ID from hidden column 11, not
                                ' from the lookup used for dtd.
                                nrow("PG_SeasonID") = m_iSelectedSeasonID
                                nrow("RoomTypeID") = VMRTID
                                nrow("PlanCodeID") = CInt(grdGRAlloc(i, 11))
                                nrow("WD_ConfirmCodeID") = CInt(grdGRAlloc(i, 4))
                                nrow("WE_ConfirmCodeID") = CInt(grdGRAlloc(i, 5))
                                nrow("WD_CXLCodeID") = CInt(grdGRAlloc(i, 6))
                                nrow("WE_CXLCodeID") = CInt(grdGRAlloc(i, 7))
                                nrow("Allocated") = CInt(grdGRAlloc(i, 8))
                                dt.Rows.Add(nrow)

                            End If
                            '* Locate the PLAN CODE CROSS WALK
                            PlanCodeID = BelroVan.Business.Pegasus.GetPGPlanCodeID(CStr(grdGRAlloc(i, 2)))
                            dvrd.RowFilter = "PlanCodeID=" & PlanCodeID & " AND PG_SeasonID = " & m_iSelectedSeasonID
                            dvrd.RowStateFilter = DataViewRowState.CurrentRows
                            For Each dWerk In dvrd
                                '	Update DB with changes
                                dWerk.BeginEdit()
                                dWerk("WD_ConfirmCodeID") = CInt(grdGRAlloc(i, 4))
                                dWerk("WE_ConfirmCodeID") = CInt(grdGRAlloc(i, 5))
                                dWerk("WD_CXLCodeID") = CInt(grdGRAlloc(i, 6))
                                dWerk("WE_CXLCodeID") = CInt(grdGRAlloc(i, 7))

                                dWerk.EndEdit()
                                bRowdAdd = True
                            Next
                            ' Column 0 becomes 0 here, so a later pass over this row takes the
                            ' existing-record path instead of the -1 path.
                            grdGRAlloc(i, 0) = 0
                            grdGRAlloc(i, 9) = False
                            bRowAdd = True
                        End If
                    End If
                End If
                '* Ensure 2nd checkbox is cleared out
                grdGRAlloc(i, 9) = False
                i = i + 1
            End While
            If bRowAdd Then
                ' UpdateTable is followed by AcceptChanges, so the added, edited and deleted rows
                ' are no longer pending afterwards.
                BelroVan.Business.Pegasus.UpdateTable(dt)
                dt.AcceptChanges()
            End If
            If bRowdAdd Then
                BelroVan.Business.Pegasus.UpdateTable(dtd)
                dtd.AcceptChanges()
            End If
        End If
    End Sub

    '* vp-169: Performance Tweaks (12/2013)
    Private Sub grdGRRT_BeforeRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdGRRT.BeforeRowColChange
        ' Runs before the grdGRRT selection moves, and only after the form has loaded. When the
        ' row really changes, the previous selection is saved before the new room type is loaded.
        If Me.bFormLoaded Then
            m_RowRT = e.NewRange.r2
            m_LastAllocRowChanged = -1
            ' If the new row is the header (0) or the row is unchanged, only m_RowRT and
            ' m_LastAllocRowChanged are updated.
            If e.NewRange.r2 > 0 AndAlso e.OldRange.r2 <> e.NewRange.r2 Then
                If (mdtGRRT.Rows.Count > 0 AndAlso grdGRRT.Rows.Count > 1) Then
                    If e.NewRange.r1 > 0 And e.NewRange.r1 > 0 Then
                        '* vp-200 Applies to the Previous item "Selected" i.e. the previous roomtype/plancode/season combination
                        If Not m_bFirstInit Then
                            ' m_iSelected_GRRTID still names the previous room type at this point.
                            ' m_RowRT is pointed at the old row so ApplyDiscounts caps allocations
                            ' against the old room count, then restored before ApplyRoomTypes.
                            m_RowRT = e.OldRange.r2
                            Call ApplyDiscounts()
                            m_RowRT = e.NewRange.r2
                            Call ApplyRoomTypes()
                        End If
                        ' Column 0 of grdGRRT holds the room type ID. A value of -1 clears the VM
                        ' room type and hides and disables GroupBox6.
                        m_iSelected_GRRTID = CInt(grdGRRT(e.NewRange.r2, 0))
                        If m_iSelected_GRRTID <> -1 Then
                            m_iSelected_VMRTID = BelroVan.Business.Pegasus.GetVMRoomTypeID(m_iSelected_GRRTID)
                            PopulateAllocations()
                            Me.GroupBox6.Visible = True '* Set True first and we will set false elsewhere as needed
                            Me.GroupBox6.Enabled = True
                        Else
                            m_iSelected_VMRTID = -1
                            Me.GroupBox6.Visible = False
                            Me.GroupBox6.Enabled = False
                        End If
                    End If
                Else
                    ' With no room type data or no data rows in grdGRRT, both selections are reset
                    ' to -1.
                    m_iSelected_GRRTID = -1
                    m_iSelected_VMRTID = -1
                    Me.GroupBox6.Visible = False
                    Me.GroupBox6.Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scans every grid row, header included, for a hidden column 11 equal to PlanCodeID. It stops
    ''' at the first match and returns False when no row matches.
    ''' </summary>
    Private Function PlanCodeInAllocGrid(PlanCodeID As Integer) As Boolean
        Dim i As Integer = 0
        Dim bFound As Boolean = False

        While i < grdGRAlloc.Rows.Count
            If grdGRAlloc(i, 11) = PlanCodeID Then
                bFound = True
                Exit While
            End If
            i = i + 1
        End While
        Return bFound
    End Function

    ''' <summary>
    ''' Deletes every row whose plan code (column 2) is Nothing or whitespace. After each removal
    ''' the scan restarts at row 0 because RemoveItem shifts the later rows up. The outer loop ends
    ''' after a full pass finds no blank row.
    ''' </summary>
    Private Sub RemoveBlankRows()
        Dim row As Integer
        Dim bdoneLooking As Boolean = False
        Dim bFound As Boolean

        While Not bdoneLooking
            row = 0
            bFound = False

            While row < grdGRAlloc.Rows.Count And bFound = False
                If grdGRAlloc(row, 2) Is Nothing OrElse Trim(grdGRAlloc(row, 2)) = "" Then
                    bFound = True
                    grdGRAlloc.RemoveItem(row)
                End If
                row += 1
            End While
            If bFound = False Then
                bdoneLooking = True
            End If
        End While
    End Sub

    ''' <summary>
    ''' Rebuilds grdGRAlloc from the plan codes for the selected season and room type. bFormLoaded
    ''' is False during the rebuild, so the grdGRRT handler ignores events, and it is restored from
    ''' bFormLd at the end.
    ''' </summary>
    Private Sub PopulateAllocations()
        Dim i As Integer
        Dim VMRTID As Integer
        Dim bFormLd As Boolean = Me.bFormLoaded

        Me.bFormLoaded = False
        Me.mdtAlloc.Clear()
        ' With no room type, GroupBox6 is shown but disabled. With a season of 0 or less nothing
        ' is loaded, so the grid keeps its old rows even though mdtAlloc is now empty.
        If m_iSelected_GRRTID = -1 Then
            Me.GroupBox6.Visible = True '* Set True first and we will set false elsewhere as needed
            Me.GroupBox6.Enabled = False
        Else
            If m_iSelectedSeasonID > 0 Then
                VMRTID = BelroVan.Business.Pegasus.GetVMRoomTypeID(m_iSelected_GRRTID)
                '* vp-200 UPDATED: 5/2016 Replaced with system stored Procedure.
                mdtAlloc = BelroVan.Business.Pegasus.GetPlanCodesBySeasonRT(m_iSelectedSeasonID, VMRTID, 0)
                m_dvLU = Nothing
                ' m_dvLU is rebuilt because mdtAlloc was just replaced with a new table, and the
                ' old view would still read the old one.
                m_dvLU = New DataView(mdtAlloc)
                '*	Now Clear the GroupBox6 Grid out and reload it.
                i = 0
                grdGRAlloc.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                ' Two rows remain: the header and one empty row. Each Rows.Add below appends
                ' another while data fills rows 1 to n. With n plan codes the grid ends with n+2
                ' rows, and the last one stays blank until RemoveBlankRows deletes it.
                grdGRAlloc.Rows.Count = 2

                ' Header layout: 1 allow check, 2 plan code, 3 discount code, 4 to 7 weekday and
                ' weekend confirm and cancel codes, 8 allocation. Columns 9 to 11 have no caption.
                grdGRAlloc(0, 1) = Me.m_sMsg_5_UC_ALLOW
                grdGRAlloc(0, 2) = Me.m_sMsg_7_UC_PLAN_CD
                grdGRAlloc(0, 3) = Me.m_sMsg_10_UC_VM_DISC_CD
                grdGRAlloc(0, 4) = Me.m_sMsg_10_UC_WD_CONFIRM
                grdGRAlloc(0, 5) = Me.m_sMsg_10_UC_WE_CONFIRM
                grdGRAlloc(0, 6) = Me.m_sMsg_6_UC_WD_CXL
                grdGRAlloc(0, 7) = Me.m_sMsg_6_UC_WE_CXL
                grdGRAlloc(0, 8) = Me.m_sMsg_7_UC_N_ALLOC
                ' The allocation column is hidden and read-only, but ApplyDiscounts still reads
                ' and caps it.
                grdGRAlloc.Cols(8).AllowEditing = False
                grdGRAlloc.Cols(8).Visible = False
                Me.bFormLoaded = False
                While i < mdtAlloc.Rows.Count
                    grdGRAlloc.Rows.Add()

                    If VMRTID > 0 Then
                        ' A row counts as allocated only when it matches this season and VM room
                        ' type and has a discount ID. Otherwise column 0 is -1, which
                        ' ApplyDiscounts treats as a plan code with no record yet.
                        If CInt(mdtAlloc.Rows(i)("PG_SeasonID")) = m_iSelectedSeasonID AndAlso _
                                CInt(mdtAlloc.Rows(i)("RoomTypeID")) = CInt(VMRTID) AndAlso _
                                CInt(mdtAlloc.Rows(i)("PG_DiscountID")) <> -1 Then '* vp-169: Performance tweaks (12/2013)

                            grdGRAlloc(i + 1, 0) = CInt(mdtAlloc.Rows(i)("PG_DiscountID")) '* vp-169: Performance tweaks (12/2013)
                            grdGRAlloc(i + 1, 1) = True
                            grdGRAlloc(i + 1, 8) = CStr(mdtAlloc.Rows(i)("Allocated"))
                        Else
                            grdGRAlloc(i + 1, 0) = -1 '* vp-169: Performance tweaks (12/2013)
                            grdGRAlloc(i + 1, 1) = False
                            grdGRAlloc(i + 1, 8) = "0"
                        End If
                    Else
                        grdGRAlloc(i + 1, 0) = -1 '* vp-169: Performance tweaks (12/2013)
                        grdGRAlloc(i + 1, 1) = False
                        grdGRAlloc(i + 1, 8) = "0"
                    End If

                    grdGRAlloc(i + 1, 2) = CStr(mdtAlloc.Rows(i)("PlanCode"))
                    grdGRAlloc(i + 1, 3) = CStr(mdtAlloc.Rows(i)("DiscountCode"))
                    grdGRAlloc(i + 1, 4) = CInt(mdtAlloc.Rows(i)("WD_ConfirmCodeID"))
                    grdGRAlloc(i + 1, 5) = CInt(mdtAlloc.Rows(i)("WE_ConfirmCodeID"))
                    grdGRAlloc(i + 1, 6) = CInt(mdtAlloc.Rows(i)("WD_CXLCodeID"))
                    grdGRAlloc(i + 1, 7) = CInt(mdtAlloc.Rows(i)("WE_CXLCodeID"))
                    ' Column 9 starts False, so only rows changed later are processed by
                    ' ApplyDiscounts. Column 11 keeps the plan code ID used for new records and by
                    ' PlanCodeInAllocGrid.
                    grdGRAlloc(i + 1, 9) = False
                    grdGRAlloc(i + 1, 10) = CBool(mdtAlloc.Rows(i)("ParticipationReq"))
                    grdGRAlloc(i + 1, 11) = CInt(mdtAlloc.Rows(i)("PG_PlanCodeID"))
                    i = i + 1
                End While
                ' The sort runs before the blank row is removed. RemoveBlankRows scans from row 0,
                ' so it finds the blank row wherever the sort puts it.
                grdGRAlloc.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 2)
                Me.GroupBox6.Enabled = True
                grdGRAlloc.Visible = True
                grdGRAlloc.Enabled = True
                RemoveBlankRows()
            End If
        End If
        Me.bFormLoaded = bFormLd
    End Sub
#End Region

End Class
