Option Compare Text

#Region "Imports"

Imports BelroVan.Business

#End Region

Partial Public Class frm_GRSetIntAcc
    Inherits System.Windows.Forms.Form

#Region "Field Declarations"

    'm_aCmdList - Created as a variable so that the command list can be accessed in the  
    'ApplyRoomTypes method for RTRC generation after the ApplyDiscounts method is called

#End Region

#Region "ApplyDiscounts"

    Private Sub ApplyDiscounts()

        Dim dtAlloc As New DataTable()
        Dim dtAllocDetails As New DataTable()
        Dim dtGRAlloc As New DataTable()
        Dim i As Integer
        Dim drv As DataRowView
        Dim dr As DataRow
        Dim iRoomTypeID As Integer
        Dim bHasUpdates As Boolean
        Dim bHasUpdatesDetailTable As Boolean
        Dim sCmd As String

        ' Without both a room type and a season, nothing is saved and the change flags in
        ' column 9 stay set.
        If m_iSelected_GRRTID <= 0 OrElse m_iSelectedSeasonID <= 0 Then
            Exit Sub
        End If

        iRoomTypeID = GenaRes.GetVMRoomTypeID(CInt(m_iSelected_GRRTID))
        m_iSelected_VMRTID = iRoomTypeID
        ' The same discount source is read twice. The last argument selects the index table
        ' (0) or the detail table (1), and each table is written back separately at the end.
        dtAlloc = GenaRes.GetDiscount(m_iSelectedSeasonID, iRoomTypeID, 0)
        dtAllocDetails = GenaRes.GetDiscount(m_iSelectedSeasonID, iRoomTypeID, 1)

        ' The loop starts at 1 because row 0 of grdGRAlloc holds the column captions.
        i = 1 'skip header row
        bHasUpdates = False 'We have no rows to write
        bHasUpdatesDetailTable = False 'We have no rows to write

        Dim dvAlloc As DataView
        Dim dvAllocDetails As DataView

        While i < grdGRAlloc.Rows.Count

            ' Only rows flagged in column 9 are processed, and every row's flag is cleared at
            ' the bottom of the loop.
            If CBool(grdGRAlloc.Item(i, 9)) = True Then
                If IsNumeric(CStr(grdGRAlloc.Item(i, 0))) = True Then

                    'We must get all of the the rows associated with the 
                    'room type allocation code row from the grid (can be several in the detail table)
                    dvAlloc = New DataView(dtAlloc, "GR_DiscountID=" & CStr(grdGRAlloc.Item(i, 0)), "GR_DiscountID", DataViewRowState.CurrentRows)

                    'We have to grab all GR PlanCodes in the detail table (First check is for GR_SeasonID, 
                    'This query will get the rows for PlanCodes that have been allocated already as well as any room types added in the future)
                    dvAllocDetails = New DataView(dtAllocDetails)

                    ' In column 0, -1 means no index row exists yet for this plan code. Any
                    ' other value is the GR_DiscountID of an existing row.
                    If CInt(grdGRAlloc.Item(i, 0)) <> -1 Then 'Update record(s) in database 

                        If CBool(grdGRAlloc(i, 1)) = False Then 'User is deselecting allocation

                            For Each drv In dvAlloc
                                ' The command has the form start~end~roomtype~plancode, with
                                ' MM/dd/yy dates, and it uses the VM room type ID. One command
                                ' is built for each index row being deleted.
                                sCmd = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & CStr(iRoomTypeID) & "~" & CStr(grdGRAlloc.Item(i, 2))
                                'set CRS status for rows being changed from this value to changed
                                If GenaRes.UpdateCRSStatus(CStr(grdGRAlloc.Item(i, 2))) = True Then
                                    ' A type 3 command is queued only when UpdateCRSStatus
                                    ' returns True.
                                    m_aCmdList.Insert(0, New ComboArray(sCmd, 3))
                                End If
                                drv.BeginEdit() 'same as dr.Row.BeginEdit()
                                ' This only marks the row Deleted in dtAlloc. The change
                                ' reaches the database through UpdateTable after the loop.
                                ' Detail rows are left untouched when a plan code is
                                ' deselected.
                                drv.Delete()
                                drv.EndEdit()
                            Next
                        Else

                            'The grid row is checked to save it 
                            '***********************************SET CRS STATUS*****************************************
                            sCmd = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & CStr(iRoomTypeID) & "~" & CStr(grdGRAlloc.Item(i, 2))
                            'set CRS status for rows being changed from this value to changed
                            If GenaRes.UpdateCRSStatus(CStr(grdGRAlloc.Item(i, 2))) = True Then
                                m_aCmdList.Insert(0, New ComboArray(sCmd, 3))
                            End If

                            ' The list is built by inserting at the front, so this type 4
                            ' command ends up ahead of the type 3 command for the same plan
                            ' code. Commands from later grid rows come before those from
                            ' earlier rows.
                            m_aCmdList.Insert(0, New ComboArray(sCmd, 4))

                            'Perform error checking for allocation here and upper level selections here
                            'the number allocated cannot exceed the selected roomtype total rooms in the R.T. grid, column #2
                            If m_RowRT > 0 Then

                                If CInt(grdGRAlloc.Item(i, 8)) > CInt(grdGRRT.Item(m_RowRT, 2)) Then
                                    grdGRAlloc.Item(i, 8) = CInt(grdGRRT.Item(m_RowRT, 2))
                                End If
                            Else
                                Dim dv As DataView
                                dv = New DataView(mdtGRRT, "GR_RoomTypeID=" & CStr(m_iSelected_GRRTID), "GR_RoomTypeID", DataViewRowState.CurrentRows)
                                For Each drvRT As DataRowView In dv
                                    If CInt(grdGRAlloc.Item(i, 8)) > CInt(drvRT("TotalNumberRooms")) Then
                                        grdGRAlloc.Item(i, 8) = CInt(drvRT("TotalNumberRooms"))
                                    End If
                                Next
                            End If

                            ' Allocated is written only to the index rows. The detail rows
                            ' below receive only the confirm and cancel codes.
                            For Each drv In dvAlloc
                                drv.BeginEdit() 'same as dr.Row.BeginEdit()
                                drv("WD_ConfirmCodeID") = CInt(grdGRAlloc.Item(i, 4))
                                drv("WE_ConfirmCodeID") = CInt(grdGRAlloc.Item(i, 5))
                                drv("WD_CXLCodeID") = CInt(grdGRAlloc.Item(i, 6))
                                drv("WE_CXLCodeID") = CInt(grdGRAlloc.Item(i, 7))
                                drv("Allocated") = CInt(grdGRAlloc.Item(i, 8))
                                drv.EndEdit()
                            Next

                            Dim iGRPlanCodeID As Integer
                            iGRPlanCodeID = GenaRes.GetGRPlanCodeID(CStr(grdGRAlloc.Item(i, 2)))
                            ' The filter has no room type term. dtAllocDetails holds only the
                            ' season's other room types, so this filter narrows it to the
                            ' plan code and season.
                            dvAllocDetails.RowFilter = "PlanCodeID=" & iGRPlanCodeID & " AND GR_SeasonID = " & m_iSelectedSeasonID
                            dvAllocDetails.RowStateFilter = DataViewRowState.CurrentRows

                            'Now that we update the Index table we must update ALL of their
                            'child records in the detail (GR_Allocation)table
                            For Each drv In dvAllocDetails
                                drv.BeginEdit() 'same as dr.Row.BeginEdit()
                                drv("WD_ConfirmCodeID") = CInt(grdGRAlloc.Item(i, 4))
                                drv("WE_ConfirmCodeID") = CInt(grdGRAlloc.Item(i, 5))
                                drv("WD_CXLCodeID") = CInt(grdGRAlloc.Item(i, 6))
                                drv("WE_CXLCodeID") = CInt(grdGRAlloc.Item(i, 7))
                                drv.EndEdit()
                                bHasUpdatesDetailTable = True
                            Next

                        End If

                        grdGRAlloc.Item(i, 0) = -1
                        grdGRAlloc.Item(i, 9) = False
                        bHasUpdates = True 'We have rows that changed
                    ElseIf CInt(grdGRAlloc.Item(i, 0)) = -1 Then 'Add Record To Database
                        If CBool(grdGRAlloc.Item(i, 1)) = True Then
                            'The grid row is checked to save it 

                            '************************************CRS STATUS***********************************
                            sCmd = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & CStr(iRoomTypeID) & "~" & CStr(grdGRAlloc.Item(i, 2))
                            'set CRS status for rows being changed from this value to changed
                            If GenaRes.UpdateCRSStatus(CStr(grdGRAlloc.Item(i, 2))) = True Then
                                m_aCmdList.Insert(0, New ComboArray(sCmd, 3))
                            End If

                            m_aCmdList.Insert(0, New ComboArray(sCmd, 4))
                            bHasUpdates = True 'We have rows that changed

                            'New index table row
                            dr = dtAlloc.NewRow()
                            dr("GR_SeasonID") = m_iSelectedSeasonID
                            dr("RoomTypeID") = iRoomTypeID
                            ' PlanCodeID comes from hidden column 11, not from the plan code
                            ' text in column 2.
                            dr("PlanCodeID") = CInt(grdGRAlloc.Item(i, 11))
                            dr("WD_ConfirmCodeID") = CInt(grdGRAlloc.Item(i, 4))
                            dr("WE_ConfirmCodeID") = CInt(grdGRAlloc.Item(i, 5))
                            dr("WD_CXLCodeID") = CInt(grdGRAlloc.Item(i, 6))
                            dr("WE_CXLCodeID") = CInt(grdGRAlloc.Item(i, 7))
                            dr("Allocated") = CInt(grdGRAlloc.Item(i, 8))
                            dtAlloc.Rows.Add(dr)

                        End If

                        ' This runs whether or not the row is checked. An unchecked new row
                        ' gets no index row, but its detail rows still take the grid codes.
                        Dim iGRPlanCodeID As Integer
                        iGRPlanCodeID = GenaRes.GetGRPlanCodeID(CStr(grdGRAlloc.Item(i, 2)))
                        dvAllocDetails.RowFilter = "PlanCodeID=" & iGRPlanCodeID & " AND GR_SeasonID = " & m_iSelectedSeasonID
                        dvAllocDetails.RowStateFilter = DataViewRowState.CurrentRows

                        For Each drv In dvAllocDetails
                            drv.BeginEdit()
                            drv("WD_ConfirmCodeID") = CInt(grdGRAlloc.Item(i, 4))
                            drv("WE_ConfirmCodeID") = CInt(grdGRAlloc.Item(i, 5))
                            drv("WD_CXLCodeID") = CInt(grdGRAlloc.Item(i, 6))
                            drv("WE_CXLCodeID") = CInt(grdGRAlloc.Item(i, 7))
                            drv.EndEdit()
                            bHasUpdatesDetailTable = True
                        Next

                        grdGRAlloc.Item(i, 0) = 0
                        grdGRAlloc.Item(i, 9) = False
                        bHasUpdates = True 'We have rows that changed
                    End If
                End If
            End If

            grdGRAlloc.Item(i, 9) = False
            i += 1
        End While

        ' Deselected rows also set bHasUpdates, so pending deletes get written here.
        If bHasUpdates = True Then

            GenaRes.UpdateTable(dtAlloc)
            ' AcceptChanges resets every row state to Unchanged, so it must follow
            ' UpdateTable, which receives the pending changes.
            dtAlloc.AcceptChanges()

        End If

        If bHasUpdatesDetailTable = True Then

            GenaRes.UpdateTable(dtAllocDetails)
            dtAllocDetails.AcceptChanges()

        End If

    End Sub

#End Region

#Region "R.T. Grid Events"

    Private Sub grdGRRT_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdGRRT.BeforeRowColChange

        ' This does nothing while bFormLoaded is False, which includes the whole time
        ' PopulateAllocations is running.
        If bFormLoaded = True Then

            ' This holds the newly selected row. While ApplyDiscounts runs below it is
            ' briefly set to the previous row, so the allocation cap reads that row.
            m_RowRT = e.NewRange.r2
            m_LastAllocRowChanged = -1
            If e.NewRange.r2 > 0 Then
                If e.OldRange.r2 = e.NewRange.r2 Then
                    'User did not select another row do not fire code below

                Else
                    'User move to a new room type do populate the allocations grid
                    If mdtGRRT.Rows.Count > 0 AndAlso grdGRRT.Rows.Count > 1 Then
                        If e.NewRange.r1 > 0 And e.NewRange.r1 > 0 Then
                            ' While m_bFirstInit is True, moving to a row loads allocations
                            ' without saving the previous ones.
                            If Not m_bFirstInit Then
                                'we are changing row d, let's update the allocation grid data
                                m_RowRT = e.OldRange.r2
                                ApplyDiscounts()
                                m_RowRT = e.NewRange.r2
                                ApplyRoomTypes()
                            End If

                            ' Column 0 of grdGRRT holds the GR room type ID, and -1 marks a
                            ' row with no room type, which hides the allocations group.
                            m_iSelected_GRRTID = grdGRRT.Item(e.NewRange.r2, 0)
                            If m_iSelected_GRRTID <> -1 Then
                                m_iSelected_VMRTID = GenaRes.GetVMRoomTypeID(m_iSelected_GRRTID)

                                'Select Allocations          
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
                        ' With no room type data, the selection is cleared and the allocations
                        ' group is hidden.
                        m_iSelected_GRRTID = -1
                        m_iSelected_VMRTID = -1
                        GroupBox6.Visible = False
                        GroupBox6.Enabled = False
                    End If
                End If
            End If
        End If
    End Sub

#End Region

#Region "RemoveBlankRows"

    Private Sub RemoveBlankRows()

        Dim iRec As Integer
        Dim bDone As Boolean = False
        'Repeat until no blank row is left
        While bDone = False
            iRec = 0
            Dim bRowDeleted As Boolean = False
            ' After each removal the scan restarts at row 0, because RemoveItem shifts every
            ' later row up by one index.
            While iRec < grdGRAlloc.Rows.Count And bRowDeleted = False
                If grdGRAlloc.Item(iRec, 2) Is Nothing OrElse Trim(CStr(grdGRAlloc.Item(iRec, 2))) = "" Then
                    'grid is not bound this will eliminate the dirty flag from the above operations
                    bRowDeleted = True
                    'Call this to eliminate the issue when trying to save,
                    grdGRAlloc.RemoveItem(iRec)
                End If
                iRec += 1
            End While
            If bRowDeleted = False Then bDone = True
        End While
    End Sub

#End Region

#Region "PopulateAllocations"

    Private Sub PopulateAllocations()

        Dim i As Integer
        Dim iRoomTypeID As Integer
        Dim bLoaded As Boolean

        ' Clearing bFormLoaded makes grdGRRT_BeforeRowColChange ignore grid events fired while
        ' the grid is rebuilt. The saved value is restored at the end.
        bLoaded = bFormLoaded
        bFormLoaded = False

        mdtAlloc.Clear()
        ' When no room type is selected, the group stays visible but disabled. When the season
        ' ID is not positive, the grid keeps its old content while mdtAlloc has already been
        ' cleared.
        If m_iSelected_GRRTID = -1 Then
            GroupBox6.Visible = True
            GroupBox6.Enabled = False
        Else
            If m_iSelectedSeasonID > 0 Then
                iRoomTypeID = GenaRes.GetVMRoomTypeID(CInt(m_iSelected_GRRTID))
                mdtAlloc = GenaRes.GetPlanCodesBySeasonRT(m_iSelectedSeasonID, iRoomTypeID, 0)          'Allocated Rows

                m_dvLU = Nothing
                m_dvLU = New DataView(mdtAlloc)

                i = 0
                grdGRAlloc.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                ' Row 0 is the header and row 1 starts out blank. Each Add appends a row while
                ' the data fills rows 1..n, so one blank row always remains. With 3 plan codes
                ' the grid grows from 2 to 5 rows, rows 1-3 are filled and row 4 stays blank.
                grdGRAlloc.Rows.Count = 2
                grdGRAlloc.Item(0, 1) = m_sMsg_5_UC_ALLOW                     'Selected
                grdGRAlloc.Item(0, 2) = m_sMsg_7_UC_PLAN_CD                   'PlanCode
                grdGRAlloc.Item(0, 3) = m_sMsg_10_UC_VM_DISC_CD               'DiscountCode
                grdGRAlloc.Item(0, 4) = m_sMsg_10_UC_WD_CONFIRM               'WD Confirm
                grdGRAlloc.Item(0, 5) = m_sMsg_10_UC_WE_CONFIRM               'WE Confirm
                grdGRAlloc.Item(0, 6) = m_sMsg_6_UC_WD_CXL                    'WD Cancel
                grdGRAlloc.Item(0, 7) = m_sMsg_6_UC_WE_CXL                    'WE_CXL
                grdGRAlloc.Item(0, 8) = m_sMsg_7_UC_N_ALLOC                   'Allocated
                ' Column 8 is hidden and read-only, but ApplyDiscounts still reads it, caps it
                ' and saves it.
                grdGRAlloc.Cols(8).AllowEditing = False
                grdGRAlloc.Cols(8).Visible = False
                bFormLoaded = False

                While i < mdtAlloc.Rows.Count
                    grdGRAlloc.Rows.Add()
                    If iRoomTypeID > 0 Then
                        'loop through and populate the rows in the Allocations Grid (grdGRAlloc)
                        If CInt(mdtAlloc.Rows(i).Item("GR_SeasonID")) = m_iSelectedSeasonID AndAlso _
                        CInt(mdtAlloc.Rows(i).Item("RoomTypeID")) = iRoomTypeID AndAlso _
                        CInt(mdtAlloc.Rows(i).Item("GR_DiscountID")) <> -1 Then  'check if the discount code was linked to this season_rt
                            grdGRAlloc.Item(i + 1, 0) = CInt(mdtAlloc.Rows(i).Item("GR_DiscountID"))
                            grdGRAlloc.Item(i + 1, 1) = True
                            ' This is stored as text and converted back with CInt when saved.
                            grdGRAlloc.Item(i + 1, 8) = CStr(mdtAlloc.Rows(i).Item("Allocated")) 'Allocated
                        Else
                            grdGRAlloc.Item(i + 1, 0) = -1
                            grdGRAlloc.Item(i + 1, 1) = False
                            grdGRAlloc.Item(i + 1, 8) = "0"  'Allocated
                        End If
                    Else
                        grdGRAlloc.Item(i + 1, 0) = -1  'GR_DiscountID
                        grdGRAlloc.Item(i + 1, 1) = False
                        grdGRAlloc.Item(i + 1, 8) = "0"  'no real match, no room type matches default to all of the plan codes on the generation
                    End If


                    'Next two columns are for UI only
                    grdGRAlloc.Item(i + 1, 2) = CStr(mdtAlloc.Rows(i).Item("PlanCode"))
                    grdGRAlloc.Item(i + 1, 3) = CStr(mdtAlloc.Rows(i).Item("DiscountCode"))
                    grdGRAlloc.Item(i + 1, 4) = CInt(mdtAlloc.Rows(i).Item("WD_ConfirmCodeID"))
                    grdGRAlloc.Item(i + 1, 5) = CInt(mdtAlloc.Rows(i).Item("WE_ConfirmCodeID"))
                    grdGRAlloc.Item(i + 1, 6) = CInt(mdtAlloc.Rows(i).Item("WD_CXLCodeID"))
                    grdGRAlloc.Item(i + 1, 7) = CInt(mdtAlloc.Rows(i).Item("WE_CXLCodeID"))
                    grdGRAlloc.Item(i + 1, 9) = False

                    ' Column 10 is filled here but is not read by ApplyDiscounts.
                    grdGRAlloc.Item(i + 1, 10) = CBool(mdtAlloc.Rows(i).Item("ParticipationReq"))

                    'Hidden Column
                    grdGRAlloc.Item(i + 1, 11) = CInt(mdtAlloc.Rows(i).Item("GR_PlanCodeID"))
                    i += 1
                End While

                ' Sorting reorders the grid, so grid row i+1 no longer matches mdtAlloc row i
                ' after this point. Use column 11 to tie a grid row back to its plan code.
                grdGRAlloc.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 2)
                GroupBox6.Enabled = True
                grdGRAlloc.Visible = True
                grdGRAlloc.Enabled = True

                ' This removes the blank row left by the fill loop, wherever the sort placed
                ' it.
                RemoveBlankRows()
            End If
        End If
        bFormLoaded = bLoaded

    End Sub

#End Region

#Region " Helper Functions "

    Private Function PlanCodeInAllocGrid(ByVal PlanCodeID As Integer) As Boolean
        Dim iRecs As Integer
        iRecs = 0
        PlanCodeInAllocGrid = False
        While iRecs < grdGRAlloc.Rows.Count
            ' The scan starts at row 0, so the header row is compared too. It stops at the
            ' first match.
            If grdGRAlloc.Item(iRecs, 11) = PlanCodeID Then
                PlanCodeInAllocGrid = True
                Exit While
            End If
            iRecs = iRecs + 1
        End While
    End Function

#End Region

End Class
