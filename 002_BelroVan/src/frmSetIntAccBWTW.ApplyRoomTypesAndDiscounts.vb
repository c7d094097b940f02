' Pushes edits from the room-type grid (grdTWRT) and its allocation grid (grdTWAlloc) back into
' DataTables, saves them, and reloads allocations when the user moves to another room-type row.
' grdTWRT_BeforeRowColChange drives the flow: before the selection leaves a row it runs
' ApplyDiscounts, optionally ApplyRateLevelDiscounts, then ApplyRoomTypes. While these run,
' m_RowRT is set to the row being left, so allocation caps read that room type. Both apply methods
' scan from row 1, act only on rows whose flag column is set, and clear that flag. They add CRS
' operations at the front of m_aCmdList and call UpdateTable only when a row changed. Option
' Compare Text makes string tests such as = "OB" and the blank-cell check case-insensitive.
Option Compare Text

Imports BelroVan.Business.ComboArray
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports BelroVan.Business.TwoWay
Imports BelroVan.Shared.Utils
Imports BelroVan.Shared.Utils.Enums
Imports BelroVan.Shared.Settings
Imports BelroVan.Container

Partial Public Class frmSetIntAccBWTW
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Saves room-type cutoffs for the selected season. Column 5 is the dirty flag, column 3 the
    ''' cutoff value, column 4 the existing TW_CutoffID (-1 when none), and column 0 the grid's room
    ''' type ID.
    ''' </summary>
    Private Sub ApplyRoomTypes()
        Dim i As Integer = 1
        Dim dtCutoff As New DataTable
        Dim drNewCutoff As DataRow
        Dim blnRowsChanged As Boolean = False
        ' With no season selected nothing is saved. The loop starts at 1 because row 0 is the grid
        ' header.
        If m_iSelectedSeasonID > 0 Then
            dtCutoff = GetCutoffBySeason(m_iSelectedSeasonID)

            Dim OpDescription As String

            Do Until i >= grdTWRT.Rows.Count
                If CBool(grdTWRT(i, 5)) Then
                    ' Builds "start~end~column 1 text~RACK". The backslash escapes the slash, so
                    ' the date separator is always "/" whatever the culture.
                    OpDescription = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & CStr(grdTWRT.Item(i, 1)) & "~RACK"
                    'Add/Update RoomType Cutoff
                    If CInt(grdTWRT(i, 3)) > 0 And Not CInt(grdTWRT(i, 4)) = -1 Then
                        ' Three cases. For example, cutoff 3 with ID 17 updates row 17, and cutoff
                        ' 3 with ID -1 adds a row. Cutoff 0 with ID 17 deletes row 17 and queues
                        ' OP_MARKET_DELETE. Cutoff 0 with ID -1 does nothing. CurrentRows keeps
                        ' already-deleted rows out of the view.
                        Dim dvCutoff As New DataView(dtCutoff, "TW_CutoffID=" & CStr(grdTWRT(i, 4)), "TW_CutoffID", DataViewRowState.CurrentRows)
                        For Each drvCutoff As DataRowView In dvCutoff
                            drvCutoff.BeginEdit()
                            drvCutoff.Item("RTCutoff") = CInt(grdTWRT(i, 3))
                            drvCutoff.EndEdit()
                            blnRowsChanged = True
                        Next
                    ElseIf CInt(grdTWRT(i, 3)) > 0 Then
                        'Copying from another season => make new row.
                        drNewCutoff = dtCutoff.NewRow
                        ' The grid ID is mapped through GetVMRoomTypeID before storing.
                        ' TW_CutoffID is not set here.
                        drNewCutoff.Item("VM_RoomTypeID") = GetVMRoomTypeID(CInt(grdTWRT(i, 0)))
                        drNewCutoff.Item("TW_SeasonID") = m_iSelectedSeasonID
                        drNewCutoff.Item("RTCutoff") = CInt(grdTWRT(i, 3))

                        dtCutoff.Rows.Add(drNewCutoff)
                        blnRowsChanged = True
                    ElseIf Not CInt(grdTWRT(i, 4)) = -1 Then
                        Dim dvCutoff As New DataView(dtCutoff, "TW_CutoffID=" & CStr(grdTWRT(i, 4)), "TW_CutoffID", DataViewRowState.CurrentRows)
                        For Each drvCutoff As DataRowView In dvCutoff
                            drvCutoff.Delete()
                            blnRowsChanged = True
                            ' Insert(0, …) puts the newest command first, so m_aCmdList holds
                            ' commands in reverse order of discovery.
                            m_aCmdList.Insert(0, New ComboArray(OpDescription, TWActivity.OP_MARKET_DELETE))
                        Next
                    End If
                    grdTWRT(i, 5) = False
                End If
                ' The flag is cleared for every scanned row, so a row is saved again only after it
                ' is edited again.
                grdTWRT(i, 5) = False
                i += 1
            Loop
            ' AcceptChanges runs after UpdateTable, so the added, modified and deleted states are
            ' still pending when UpdateTable receives the table.
            If blnRowsChanged = True Then
                UpdateTable(dtCutoff)
                dtCutoff.AcceptChanges()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves allocation edits for the selected room type and season. Column 0 is the TW_DiscountID
    ''' and column 1 a checkbox (false removes the allocation, true keeps or creates it). Column 2
    ''' is the plan code text, columns 4–7 the confirm and cancel codes, column 8 the allocated
    ''' count, column 9 the dirty flag, and column 11 the plan code ID.
    ''' </summary>
    Private Sub ApplyDiscounts()
        Dim dtAlloc As New DataTable
        Dim dtOthers As New DataTable

        If (m_iSelected_BWRTID > 0) AndAlso (m_iSelectedSeasonID > 0) Then

            ' This also refreshes m_iSelected_VMRTID as a side effect.
            Dim intVMRoomTypeID As Integer = GetVMRoomTypeID(m_iSelected_BWRTID)
            m_iSelected_VMRTID = intVMRoomTypeID

            ' dtAlloc holds this room type's allocations for the season. dtOthers holds every
            ' other room type's allocations for the same season, and it receives shared code
            ' changes below.
            dtAlloc = GetDiscount(" WHERE TW_SeasonID = " & m_iSelectedSeasonID & " AND RoomTypeID = " & intVMRoomTypeID)
            dtOthers = GetDiscount(" WHERE TW_SeasonID = " & m_iSelectedSeasonID & " AND RoomTypeID <> " & intVMRoomTypeID)

            Dim i As Integer = 1

            Dim blnRowChanged As Boolean = False
            Dim blnOtherRowChanged As Boolean = False
            Dim oDRV As DataRowView
            Dim dr As DataRow

            Dim OpDescription As String
            Dim iPlanCodeID As Integer
            Dim dvAlloc As DataView
            Dim dvOthers As DataView

            Do Until i >= grdTWAlloc.Rows.Count
                ' IsNumeric keeps the CInt calls on column 0 from throwing. Non-numeric rows are
                ' skipped, but their flag is still cleared at the end of the loop.
                If CBool(grdTWAlloc(i, 9)) AndAlso IsNumeric(CStr(grdTWAlloc.Item(i, 0))) Then
                    dvAlloc = New DataView(dtAlloc, "TW_DiscountID=" & CStr(grdTWAlloc.Item(i, 0)), "TW_DiscountID", DataViewRowState.CurrentRows)
                    dvOthers = New DataView(dtOthers)
                    If CInt(grdTWAlloc(i, 0)) <> -1 Then 'Existing Row
                        If Not CBool(grdTWAlloc.Item(i, 1)) Then 'Rate Group Detail Tab
                            For Each oDRV In dvAlloc
                                ' Builds "start~end~room type ID~plan code". The same format is
                                ' repeated in the other branches.
                                OpDescription = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & intVMRoomTypeID & "~" & CStr(grdTWAlloc.Item(i, 2))
                                '-----CRS Integration-----
                                If (mblnRateLevelEnabled = False) OrElse (GrpRateLevel.Visible = False) Then 'not running rate levels - store the info.
                                    '*PLAN CODE MAY NO LONGER EXISTS
                                    If CStr(grdTWAlloc.Item(i, 2)) = "OB" OrElse (UpdateCRSStatus(CStr(grdTWAlloc.Item(i, 2)))) Then
                                        ' A delete operation is queued only when rate levels are
                                        ' off or their panel is hidden, and only for plan code
                                        ' "OB" or when UpdateCRSStatus returns True. The guarantee
                                        ' check below is separate and runs either way.
                                        m_aCmdList.Insert(0, New ComboArray(OpDescription, TWActivity.OP_PLANCODE_DELETE)) 'List of Operation PlanCodeID for Delete
                                    End If
                                End If
                                If UpdateCRSGuarantee(CStr(grdTWAlloc.Item(i, 2))) Then
                                    m_aCmdList.Insert(0, New ComboArray(OpDescription, TWActivity.OP_GUARANTEE)) 'List of Operation PlanCodeID for Guarantee
                                End If
                                '-----CRS Integration-----
                                'Mark the alloc row for delete
                                oDRV.BeginEdit()
                                ' Delete only marks the row. UpdateTable at the end removes it
                                ' from storage.
                                oDRV.Delete()
                                oDRV.EndEdit()
                            Next
                        Else 'CREATE Allocation Changes Based on RoomType Inventory
                            OpDescription = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & intVMRoomTypeID & "~" & CStr(grdTWAlloc.Item(i, 2))
                            '-----CRS Integration-----
                            If (mblnRateLevelEnabled = False) OrElse (GrpRateLevel.Visible = False) Then 'not running rate levels - store the info.
                                '*PLAN CODE MAY NO LONGER EXISTS
                                If CStr(grdTWAlloc.Item(i, 2)) = "OB" OrElse (UpdateCRSStatus(CStr(grdTWAlloc.Item(i, 2)))) Then
                                    m_aCmdList.Insert(0, New ComboArray(OpDescription, TWActivity.OP_PLANCODE_DELETE)) 'List of Operation PlanCodeID for Delete
                                End If
                            End If
                            If UpdateCRSGuarantee(CStr(grdTWAlloc.Item(i, 2))) Then
                                m_aCmdList.Insert(0, New ComboArray(OpDescription, TWActivity.OP_GUARANTEE)) 'List of Operation PlanCodeID for Guarantee
                            End If
                            '-----CRS Integration-----
                            If m_RowRT > 0 Then
                                ' Caps the allocation at the total rooms in column 2 of the
                                ' room-type row being left. For example, allocated 12 against a
                                ' total of 10 rewrites the cell to 10, and 10 is saved.
                                If CInt(grdTWAlloc(i, 8)) > CInt(grdTWRT(m_RowRT, 2)) Then
                                    grdTWAlloc(i, 8) = CInt(grdTWRT(m_RowRT, 2))
                                End If
                            Else
                                ' With no room-type row recorded, the cap comes from
                                ' TotalNumberRooms in mdtTWRT for the selected room type.
                                Dim dvFilter As DataView = New DataView(mdtTWRT, "TW_RoomTypeID=" & m_iSelected_BWRTID, _
                                                                            "TW_RoomTypeID", _
                                                                            DataViewRowState.CurrentRows)
                                For Each drvet As DataRowView In dvFilter
                                    If CInt(grdTWAlloc(i, 8)) > CInt(drvet.Item("TotalNumberRooms")) Then
                                        grdTWAlloc(i, 8) = CInt(drvet.Item("TotalNumberRooms"))
                                    End If
                                Next
                            End If
                            ' Writes the capped grid values into the matching stored allocation.
                            For Each oDRV In dvAlloc
                                'Update RoomType Allocations
                                oDRV.BeginEdit()
                                oDRV.Item("WD_ConfirmCodeID") = CInt(grdTWAlloc(i, 4))
                                oDRV.Item("WE_ConfirmCodeID") = CInt(grdTWAlloc(i, 5))
                                oDRV.Item("WD_CXLCodeID") = CInt(grdTWAlloc(i, 6))
                                oDRV.Item("WE_CXLCodeID") = CInt(grdTWAlloc(i, 7))
                                oDRV.Item("Allocated") = CInt(grdTWAlloc(i, 8))
                                oDRV.EndEdit()
                            Next

                            'Broadcast changes to the other room types' allocations
                            iPlanCodeID = GetTWPlanCodeID(CStr(grdTWAlloc.Item(i, 2)))
                            ' The same dvOthers view is re-filtered for each grid row. It selects
                            ' other room types' allocations that use the same plan code.
                            dvOthers.RowFilter = "PlanCodeID=" & iPlanCodeID & " AND TW_SeasonID = " & m_iSelectedSeasonID

                            dvOthers.RowStateFilter = DataViewRowState.CurrentRows

                            ' Only confirm and cancel codes are copied to other room types;
                            ' Allocated stays per room type.
                            For Each oDRV In dvOthers
                                oDRV.BeginEdit()
                                oDRV.Item("WD_ConfirmCodeID") = CInt(grdTWAlloc(i, 4))
                                oDRV.Item("WE_ConfirmCodeID") = CInt(grdTWAlloc(i, 5))
                                oDRV.Item("WD_CXLCodeID") = CInt(grdTWAlloc(i, 6))
                                oDRV.Item("WE_CXLCodeID") = CInt(grdTWAlloc(i, 7))
                                oDRV.EndEdit()
                                blnOtherRowChanged = True
                            Next
                        End If
                        ' The ID cell is rewritten and the flag cleared, which stops this row from
                        ' being processed again on the next pass.
                        grdTWAlloc(i, 0) = -1
                        grdTWAlloc(i, 9) = False
                        blnRowChanged = True
                    ElseIf CInt(grdTWAlloc(i, 0)) = -1 Then
                        ' A new allocation row is added only when the checkbox is ticked. The code
                        ' broadcast to other room types below runs whether it is ticked or not.
                        If CBool(grdTWAlloc.Item(i, 1)) Then
                            OpDescription = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & intVMRoomTypeID & "~" & CStr(grdTWAlloc.Item(i, 2))
                            '-----CRS Integration-----
                            If (mblnRateLevelEnabled = False) OrElse (GrpRateLevel.Visible = False) Then 'not running rate levels - store the info.
                                '*PLAN CODE MAY NO LONGER EXISTS
                                If CStr(grdTWAlloc.Item(i, 2)) = "OB" OrElse (UpdateCRSStatus(CStr(grdTWAlloc.Item(i, 2)))) Then
                                    m_aCmdList.Insert(0, New ComboArray(OpDescription, TWActivity.OP_PLANCODE_DELETE)) 'List of Operation PlanCodeID for Delete
                                End If
                            End If
                            If UpdateCRSGuarantee(CStr(grdTWAlloc.Item(i, 2))) Then
                                m_aCmdList.Insert(0, New ComboArray(OpDescription, TWActivity.OP_GUARANTEE)) 'List of Operation PlanCodeID for Guarantee
                            End If
                            '-----CRS Integration-----
                            blnRowChanged = True
                            dr = dtAlloc.NewRow
                            dr.Item("TW_SeasonID") = m_iSelectedSeasonID
                            dr.Item("RoomTypeID") = intVMRoomTypeID
                            ' PlanCodeID comes from hidden column 11, not from the plan code text
                            ' in column 2.
                            dr.Item("PlanCodeID") = CInt(grdTWAlloc.Item(i, 11))
                            dr.Item("WD_ConfirmCodeID") = CInt(grdTWAlloc.Item(i, 4))
                            dr.Item("WE_ConfirmCodeID") = CInt(grdTWAlloc.Item(i, 5))
                            dr.Item("WD_CXLCodeID") = CInt(grdTWAlloc.Item(i, 6))
                            dr.Item("WE_CXLCodeID") = CInt(grdTWAlloc.Item(i, 7))
                            dr.Item("Allocated") = CInt(grdTWAlloc.Item(i, 8))
                            dtAlloc.Rows.Add(dr)
                        End If

                        'Broadcast changes to the other room types' allocations
                        iPlanCodeID = GetTWPlanCodeID(CStr(grdTWAlloc.Item(i, 2)))
                        dvOthers.RowFilter = "PlanCodeID=" & iPlanCodeID & " AND TW_SeasonID = " & m_iSelectedSeasonID

                        dvOthers.RowStateFilter = DataViewRowState.CurrentRows

                        For Each oDRV In dvOthers
                            oDRV.BeginEdit()
                            oDRV.Item("WD_ConfirmCodeID") = CInt(grdTWAlloc(i, 4))
                            oDRV.Item("WE_ConfirmCodeID") = CInt(grdTWAlloc(i, 5))
                            oDRV.Item("WD_CXLCodeID") = CInt(grdTWAlloc(i, 6))
                            oDRV.Item("WE_CXLCodeID") = CInt(grdTWAlloc(i, 7))
                            oDRV.EndEdit()
                            blnOtherRowChanged = True
                        Next
                        grdTWAlloc(i, 0) = 0
                        grdTWAlloc(i, 9) = False

                        blnRowChanged = True
                    End If
                End If
                grdTWAlloc(i, 9) = False
                i += 1
            Loop
            ' The two tables are saved independently, each only if it changed. AcceptChanges
            ' follows UpdateTable for the same reason as in ApplyRoomTypes.
            If blnRowChanged = True Then
                UpdateTable(dtAlloc)
                dtAlloc.AcceptChanges()
            End If

            If blnOtherRowChanged = True Then
                UpdateTable(dtOthers)
                dtOthers.AcceptChanges()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs before the selection moves. It records the new row in m_RowRT and resets the
    ''' last-changed allocation row trackers to -1.
    ''' </summary>
    Private Sub grdTWRT_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdTWRT.BeforeRowColChange
        If bFormLoaded Then
            'LTP 2642 Fix
            m_RowRT = e.NewRange.r2
            m_LastAllocRowChanged = -1
            m_LastAllocatRLRowChanged = -1

            ' The handler acts only when the target is a data row (above the header) and differs
            ' from the current row.
            If e.NewRange.r2 > 0 AndAlso e.OldRange.r2 <> e.NewRange.r2 Then
                If mdtTWRT.Rows.Count > 0 AndAlso grdTWRT.Rows.Count > 1 Then
                    If e.NewRange.r1 > 0 And e.NewRange.r1 > 0 Then

                        ' On the first initialisation nothing is saved. Otherwise m_RowRT is
                        ' briefly set to the old row, so the allocation cap in ApplyDiscounts uses
                        ' the room type being left. It is restored afterwards.
                        If Not m_bFirstInit Then
                            m_RowRT = e.OldRange.r2
                            ApplyDiscounts()
                            If mblnRateLevelEnabled AndAlso GrpRateLevel.Visible Then ApplyRateLevelDiscounts()
                            ApplyRoomTypes()
                            m_RowRT = e.NewRange.r2
                        End If
                        ' Column 0 of the new row supplies the room type ID used to load its
                        ' allocations.
                        m_iSelected_BWRTID = grdTWRT.Item(e.NewRange.r2, 0)
                        ' With no valid room type, or while the rate-level allocation grid is
                        ' loading, the normal allocation load is skipped. In that case rate-level
                        ' allocations may be populated instead.
                        If (m_iSelected_BWRTID <> -1) AndAlso (Not mblnRLAllocGridLoad) Then
                            m_iSelected_VMRTID = GetVMRoomTypeID(m_iSelected_BWRTID)
                            PopulateAllocations()
                        Else
                            m_iSelected_VMRTID = -1
                            If mblnRateLevelEnabled AndAlso GrpRateLevel.Visible Then PopulateRoomAllocationsBasedOnRateLevel()
                        End If
                    End If
                Else
                    ' When either grid has no data, the selection is cleared and GroupBox6 is
                    ' hidden and disabled.
                    m_iSelected_BWRTID = -1
                    m_iSelected_VMRTID = -1

                    GroupBox6.Visible = False
                    GroupBox6.Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Linear scan of column 11 from row 0 that stops at the first match. An empty grid returns
    ''' False.
    ''' </summary>
    Private Function PlanCodeInAllocGrid(ByVal PlanCodeID As Integer) As Boolean
        Dim i As Integer = 0
        PlanCodeInAllocGrid = False
        Do Until i >= grdTWAlloc.Rows.Count
            If grdTWAlloc.Item(i, 11) = PlanCodeID Then
                PlanCodeInAllocGrid = True
                Exit Do
            End If
            i += 1
        Loop
    End Function

    ''' <summary>
    ''' Removes grid rows whose plan code cell (column 2) is Nothing or whitespace.
    ''' </summary>
    Private Sub RemoveBlankRows()
        Dim i As Integer
        Dim bNoBlanks As Boolean = False
        Do Until bNoBlanks
            i = 0
            Dim bBlankFound As Boolean = False
            ' After a RemoveItem the inner scan stops, because indexes shift. The outer loop then
            ' rescans from 0 until a full pass finds no blank. For example, blank rows 3 and 4
            ' take three passes: one removes row 3, the next removes the old row 4 (now row 3),
            ' and the last finds none.
            Do Until i >= grdTWAlloc.Rows.Count Or bBlankFound
                If (grdTWAlloc(i, 2) Is Nothing) OrElse (Trim(CStr(grdTWAlloc.Item(i, 2))) = "") Then
                    bBlankFound = True
                    grdTWAlloc.RemoveItem(i)
                End If
                i += 1
            Loop
            If bBlankFound = False Then
                bNoBlanks = True
            End If
        Loop
    End Sub

End Class
