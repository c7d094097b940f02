' Option Compare Text makes this file's string comparisons case-insensitive, including the blank
' plan code test. The code saves and reloads the discount allocations for one season and room
' type, edited in grdILAlloc. When the user moves to another row in grdILRT, the handler first
' calls ApplyDiscounts and ApplyRoomTypes while the form still holds the previous room type's
' selection. It then switches the selection and calls PopulateAllocations to rebuild the
' allocation grid. In grdILAlloc, column 0 carries the discount record ID, column 9 a
' pending-change flag and column 11 the plan code ID; ApplyDiscounts reads these back, saves
' through RateTiger.UpdateTable and queues commands onto m_aCmdList.
Option Compare Text
Imports System.Data.SqlClient
Imports BelroVan.Business.RateTiger
Imports BelroVan.Business
Imports BelroVan.Shared.Services.FormSecurityManager
Imports BelroVan.Shared.Services.MiscProcedure
Imports C1.Win.C1FlexGrid
Imports System.Environment
Imports BelroVan.Shared.Models.Data
Partial Public Class frm_VM_SetIntAcc
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Writes pending grid edits for the selected season and room type back to the database.
    ''' Nothing happens unless both m_iSelected_VM_RTID and m_iSelectedSeasonID are positive. Only
    ''' rows whose column 9 flag is True are processed, but every row's flag is cleared.
    ''' </summary>
    Private Sub ApplyDiscounts()
        Dim ChangedAllocDt As New DataTable
        Dim ChangedPPDt As New DataTable

        Dim iRowCtr, iOldPackageID As Integer
        Dim x As DataRowView
        Dim NewRow As DataRow
        Dim bFoundChange, bUpdatePPADD As Boolean
        Dim CNFG As String             'use for Allocation Command Changes
        Dim iSelectedSeasonID, iSelectedRoomTypeID As Integer
        Dim dv, dvPPAdd As DataView

        If m_iSelected_VM_RTID > 0 Then
            If m_iSelectedSeasonID > 0 Then
                iSelectedSeasonID = m_iSelectedSeasonID
                ' Translates the grid's room type ID into the room type ID stored on discount
                ' rows, and caches it in m_iSelected_VM_RoomTypeID.
                iSelectedRoomTypeID = RateTiger.GetVMRoomTypeID(m_iSelected_VM_RTID)
                m_iSelected_VM_RoomTypeID = iSelectedRoomTypeID
                ' Both tables are fetched for the same season and room type and differ only in the
                ' last argument. Grid rows add, edit or delete records in the first table; the
                ' second only has its confirm and cancellation codes rewritten.
                ChangedAllocDt = RateTiger.GetDiscount(iSelectedSeasonID, iSelectedRoomTypeID, 0)
                ChangedPPDt = RateTiger.GetDiscount(iSelectedSeasonID, iSelectedRoomTypeID, 1)
                ' Starts at 1 because row 0 of grdILAlloc holds the column captions.
                iRowCtr = 1
                bFoundChange = False
                bUpdatePPADD = False

                Do While iRowCtr < grdILAlloc.Rows.Count
                    If CType(grdILAlloc(iRowCtr, 9), Boolean) = True Then
                        ' Rows whose ID cell isn't numeric are skipped, but they still have their
                        ' change flag cleared further down.
                        If Not IsNumeric(CStr(grdILAlloc(iRowCtr, 0))) Then
                        Else
                            ' The filter is built by string concatenation, so the ID cell must
                            ' hold a plain number, which the IsNumeric check above ensures.
                            dv = New DataView(ChangedAllocDt, "VM_RT_DiscountID=" & CStr(grdILAlloc(iRowCtr, 0)), "VM_RT_DiscountID", DataViewRowState.CurrentRows)
                            dvPPAdd = New DataView(ChangedPPDt)
                            'Removing or Updating row from grdILAlloc
                            If CInt(grdILAlloc(iRowCtr, 0)) <> -1 Then
                                If CType(grdILAlloc(iRowCtr, 1), Boolean) = False Then 'unchecked = delete
                                    For Each x In dv
                                        ' Joins start date, end date, room type ID and plan code
                                        ' with tildes, for example start~end~12~ABC; the escaped
                                        ' slash keeps a literal slash whatever the culture's date
                                        ' separator. A type 3 command is queued only when
                                        ' UpdateCRSStatus returns True for the plan code.
                                        CNFG = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & iSelectedRoomTypeID & "~" & CStr(grdILAlloc(iRowCtr, 2))
                                        If Business.RateTiger.UpdateCRSStatus(CStr(grdILAlloc(iRowCtr, 2))) Then
                                            m_aCmdList.Insert(0, New ComboArray(CNFG, 3))
                                        End If
                                        x.BeginEdit()
                                        ' Deleting through the view marks the underlying row
                                        ' Deleted, so UpdateTable later sees it as a deletion.
                                        x.Delete()
                                        x.EndEdit()
                                    Next
                                Else
                                    CNFG = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & iSelectedRoomTypeID & "~" & CStr(grdILAlloc(iRowCtr, 2))
                                    If Business.RateTiger.UpdateCRSStatus(CStr(grdILAlloc(iRowCtr, 2))) Then
                                        m_aCmdList.Insert(0, New ComboArray(CNFG, 3))
                                    End If
                                    ' Inserting at position 0 reverses the order. For one row this
                                    ' puts the type 4 command ahead of the type 3 command, and
                                    ' later rows' commands end up ahead of earlier rows'.
                                    m_aCmdList.Insert(0, New ComboArray(CNFG, 4))

                                    ' Caps the allocated count at the room type's room total; for
                                    ' example, 15 allocated against 10 rooms becomes 10. When
                                    ' m_RowRT points at a grdILRT row, column 2 of that row is the
                                    ' total. Otherwise TotalNumberRooms is read from mdtVMRT for
                                    ' the selected room type.
                                    If m_RowRT > 0 Then
                                        If CInt(grdILAlloc(iRowCtr, 8)) > CInt(grdILRT(m_RowRT, 2)) Then
                                            grdILAlloc(iRowCtr, 8) = CInt(grdILRT(m_RowRT, 2))
                                        End If
                                    Else
                                        Dim dvRT = New DataView(mdtVMRT, "VM_RT_RoomTypeID=" & m_iSelected_VM_RTID, "VM_RT_RoomTypeID", DataViewRowState.CurrentRows)
                                        For Each xRT As DataRowView In dvRT
                                            If CInt(grdILAlloc(iRowCtr, 8)) > CInt(xRT("TotalNumberRooms")) Then
                                                grdILAlloc(iRowCtr, 8) = CInt(xRT("TotalNumberRooms"))
                                            End If
                                        Next
                                    End If

                                    ' Copies the weekday and weekend confirm and cancellation code
                                    ' IDs, plus the capped allocation, into the matching discount
                                    ' record.
                                    For Each x In dv
                                        x.BeginEdit()
                                        x("WD_ConfirmCodeID") = CInt(grdILAlloc(iRowCtr, 4))
                                        x("WE_ConfirmCodeID") = CInt(grdILAlloc(iRowCtr, 5))
                                        x("WD_CXLCodeID") = CInt(grdILAlloc(iRowCtr, 6))
                                        x("WE_CXLCodeID") = CInt(grdILAlloc(iRowCtr, 7))
                                        x("Allocated") = CInt(grdILAlloc(iRowCtr, 8))
                                        x.EndEdit()
                                    Next
                                    'Updating PRB Params if any
                                    iOldPackageID = RateTiger.GetVMPlanCodeID(CStr(grdILAlloc(iRowCtr, 2)))
                                    ' Rows in the second table are matched by season and by the
                                    ' plan code ID looked up from the grid's plan code text, not
                                    ' by discount ID.
                                    dvPPAdd.RowFilter = "PlanCodeID=" & iOldPackageID & " AND VM_RT_SeasonID = " & iSelectedSeasonID
                                    dvPPAdd.RowStateFilter = DataViewRowState.CurrentRows

                                    For Each x In dvPPAdd
                                        x.BeginEdit()
                                        x("WD_ConfirmCodeID") = CInt(grdILAlloc(iRowCtr, 4))
                                        x("WE_ConfirmCodeID") = CInt(grdILAlloc(iRowCtr, 5))
                                        x("WD_CXLCodeID") = CInt(grdILAlloc(iRowCtr, 6))
                                        x("WE_CXLCodeID") = CInt(grdILAlloc(iRowCtr, 7))
                                        x.EndEdit()
                                        bUpdatePPADD = True
                                    Next
                                End If
                                ' After an update or delete, the ID cell is set to -1 and
                                ' bFoundChange is set, so the batch save below runs.
                                grdILAlloc(iRowCtr, 0) = -1
                                grdILAlloc(iRowCtr, 9) = False
                                bFoundChange = True

                            ElseIf CInt(grdILAlloc(iRowCtr, 0)) = -1 Then
                                'Inserting new records
                                If CType(grdILAlloc(iRowCtr, 1), Boolean) = True Then
                                    ' A record is inserted only when the Allow box is checked. An
                                    ' unchecked new row still has its second-table codes updated
                                    ' below.
                                    CNFG = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & iSelectedRoomTypeID & "~" & CStr(grdILAlloc(iRowCtr, 2))
                                    If Business.RateTiger.UpdateCRSStatus(CStr(grdILAlloc(iRowCtr, 2))) Then
                                        m_aCmdList.Insert(0, New ComboArray(CNFG, 3))
                                    End If
                                    m_aCmdList.Insert(0, New ComboArray(CNFG, 4))

                                    bFoundChange = True
                                    ' PlanCodeID comes from column 11, which PopulateAllocations
                                    ' fills; VM_RT_DiscountID isn't assigned here.
                                    NewRow = ChangedAllocDt.NewRow
                                    NewRow("VM_RT_SeasonID") = iSelectedSeasonID
                                    NewRow("RoomTypeID") = iSelectedRoomTypeID
                                    NewRow("PlanCodeID") = CInt(grdILAlloc(iRowCtr, 11))
                                    NewRow("WD_ConfirmCodeID") = CInt(grdILAlloc(iRowCtr, 4))
                                    NewRow("WE_ConfirmCodeID") = CInt(grdILAlloc(iRowCtr, 5))
                                    NewRow("WD_CXLCodeID") = CInt(grdILAlloc(iRowCtr, 6))
                                    NewRow("WE_CXLCodeID") = CInt(grdILAlloc(iRowCtr, 7))
                                    NewRow("Allocated") = CInt(grdILAlloc(iRowCtr, 8))
                                    ChangedAllocDt.Rows.Add(NewRow)
                                End If
                                'Updating PRB Params if any
                                iOldPackageID = RateTiger.GetVMPlanCodeID(CStr(grdILAlloc(iRowCtr, 2)))
                                dvPPAdd.RowFilter = "PlanCodeID=" & iOldPackageID & " AND VM_RT_SeasonID = " & iSelectedSeasonID
                                dvPPAdd.RowStateFilter = DataViewRowState.CurrentRows

                                For Each x In dvPPAdd
                                    x.BeginEdit()
                                    x("WD_ConfirmCodeID") = CInt(grdILAlloc(iRowCtr, 4))
                                    x("WE_ConfirmCodeID") = CInt(grdILAlloc(iRowCtr, 5))
                                    x("WD_CXLCodeID") = CInt(grdILAlloc(iRowCtr, 6))
                                    x("WE_CXLCodeID") = CInt(grdILAlloc(iRowCtr, 7))
                                    x.EndEdit()
                                    bUpdatePPADD = True
                                Next
                                ' Setting the ID cell to 0 means a later call takes the
                                ' existing-row branch for this row instead of inserting again.
                                grdILAlloc(iRowCtr, 0) = 0
                                grdILAlloc(iRowCtr, 9) = False
                                bFoundChange = True
                            End If
                        End If 'of check on new row not updated result
                    End If 'of check if row is marked for update(9) is true 
                    ' Clears the change flag on every row, including skipped and non-numeric ones.
                    grdILAlloc(iRowCtr, 9) = False
                    iRowCtr += 1
                Loop

                ' Each table is passed to UpdateTable before AcceptChanges, because AcceptChanges
                ' resets the row states that mark rows as added, modified or deleted.
                If bFoundChange Then
                    'need to sort through all changes to the allocation datatable now 
                    RateTiger.UpdateTable(ChangedAllocDt)
                    'Apply change from the new data table to the existing
                    'if row is marked for delete,then it is removed from the table
                    'other wise it is changed in the table
                    ChangedAllocDt.AcceptChanges()
                End If
                If bUpdatePPADD Then
                    RateTiger.UpdateTable(ChangedPPDt)
                    ChangedPPDt.AcceptChanges()
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Saves the edits for the room type being left and loads the allocations for the one being
    ''' entered. It does nothing until bFormLoaded is True, and it acts only when the selection
    ''' moves to a different row above row 0.
    ''' </summary>
    Private Sub grdILRT_BeforeRowColChange(sender As Object, e As RangeEventArgs) Handles grdILRT.BeforeRowColChange
        If bFormLoaded Then

            ' m_RowRT tracks the grdILRT row whose room total ApplyDiscounts uses to cap
            ' allocations.
            m_RowRT = e.NewRange.r2

            m_LastAllocRowChanged = -1
            If e.NewRange.r2 > 0 Then
                If e.OldRange.r2 <> e.NewRange.r2 Then
                    If mdtVMRT.Rows.Count > 0 AndAlso grdILRT.Rows.Count > 1 Then 'Row "0" is reserved for totals
                        If e.NewRange.r1 > 0 And e.NewRange.r1 > 0 Then
                            If Not m_bFirstInit Then
                                ' ApplyDiscounts must run against the row being left. m_RowRT is
                                ' pointed back at the old row, and m_iSelected_VM_RTID keeps the
                                ' old room type until it is reassigned below, so edits are saved
                                ' under the room type they were made for. This step is skipped
                                ' while m_bFirstInit is True.
                                m_RowRT = e.OldRange.r2
                                ApplyDiscounts()
                                m_RowRT = e.NewRange.r2
                                ApplyRoomTypes()
                            End If

                            ' Column 0 of grdILRT holds the room type ID; a value of -1 leaves no
                            ' room type selected and hides the allocation panel.
                            m_iSelected_VM_RTID = CInt(grdILRT(e.NewRange.r2, 0)) 'RT
                            If m_iSelected_VM_RTID <> -1 Then
                                m_iSelected_VM_RoomTypeID = RateTiger.GetVMRoomTypeID(m_iSelected_VM_RTID) 'RP

                                PopulateAllocations()
                                GroupBox6.Visible = True
                                GroupBox6.Enabled = True
                            Else
                                m_iSelected_VM_RoomTypeID = -1
                                GroupBox6.Visible = False
                                GroupBox6.Enabled = False
                            End If
                        End If
                    Else
                        ' With no room type data, the selection is reset and the allocation panel
                        ' is hidden.
                        m_iSelected_VM_RTID = -1
                        m_iSelected_VM_RoomTypeID = -1
                        GroupBox6.Visible = False
                        GroupBox6.Enabled = False

                    End If
                End If
            End If

        End If

    End Sub


    ''' <summary>
    ''' Scans column 11 from row 0, including the caption row, and returns True on the first cell
    ''' equal to PlanCodeID. It returns False if no cell matches or the grid has no rows.
    ''' </summary>
    Private Function PlanCodeInAllocGrid(PlanCodeID As Integer) As Boolean
        Dim iRowIndex As Integer = 0
        PlanCodeInAllocGrid = False

        While iRowIndex < grdILAlloc.Rows.Count
            If grdILAlloc(iRowIndex, 11) = PlanCodeID Then
                PlanCodeInAllocGrid = True
                Exit While
            End If
            iRowIndex += 1
        End While
    End Function


    ''' <summary>
    ''' Each pass scans from the top and removes at most one row whose plan code cell is Nothing or
    ''' whitespace, then starts over, because RemoveItem shifts later rows up. Passes stop once a
    ''' scan finds no blank row.
    ''' </summary>
    Private Sub RemoveBlankRows()
        Dim iRow As Integer
        Dim bMoreblankRows As Boolean = False
        While Not bMoreblankRows
            iRow = 0

            Dim bBlankRRow As Boolean = False
            While iRow < grdILAlloc.Rows.Count And Not bBlankRRow
                If grdILAlloc(iRow, 2) Is Nothing Then
                    bBlankRRow = True
                    grdILAlloc.RemoveItem(iRow)
                ElseIf Trim(CStr(grdILAlloc(iRow, 2))) = "" Then
                    bBlankRRow = True
                    grdILAlloc.RemoveItem(iRow)
                End If
                iRow += 1
            End While

            If Not bBlankRRow Then
                bMoreblankRows = True
            End If

        End While

    End Sub
    ''' <summary>
    ''' Rebuilds grdILAlloc from the plan codes of the selected season and room type. bFormLoaded is
    ''' cleared meanwhile, so handlers that test it, such as grdILRT_BeforeRowColChange, ignore the
    ''' grid changes; the previous value is restored at the end.
    ''' </summary>
    Private Sub PopulateAllocations()
        Dim iRow, iRoomTypeID As Integer
        Dim FirstPass As Boolean
        FirstPass = bFormLoaded
        bFormLoaded = False

        ' mdtAlloc is emptied first, so it stays empty when no room type or season is selected.
        ' With no season, the grid itself is left as it was.
        mdtAlloc.Clear()
        If m_iSelected_VM_RTID = -1 Then
            GroupBox6.Visible = True
            GroupBox6.Enabled = False
        ElseIf m_iSelectedSeasonID <= 0 Then
            'Do nothing
        Else
            iRoomTypeID = RateTiger.GetVMRoomTypeID(m_iSelected_VM_RTID)
            mdtAlloc = RateTiger.GetPlanCodesBySeasonRT(m_iSelectedSeasonID, iRoomTypeID, 0)
            m_dvLU = Nothing
            ' The lookup view m_dvLU is rebuilt over the newly fetched table.
            m_dvLU = New DataView(mdtAlloc)

            iRow = 0
            grdILAlloc.Clear(ClearFlags.Content)
            ' Leaves the caption row and one blank row; data is then written from row 1 while
            ' Rows.Add appends at the end. So n plan codes fill rows 1 to n and leave row n+1
            ' blank: 3 plan codes give 5 rows with row 4 blank. RemoveBlankRows drops that row,
            ' and with no plan codes only the caption row remains.
            grdILAlloc.Rows.Count = 2

            grdILAlloc(0, 1) = m_sMsg_5_UC_ALLOW         'ALLOW
            grdILAlloc(0, 2) = m_sMsg_7_UC_PLAN_CD       'PC
            grdILAlloc(0, 3) = m_sMsg_10_UC_VM_DISC_CD   'DC
            grdILAlloc(0, 4) = m_sMsg_10_UC_WD_CONFIRM   'WDC
            grdILAlloc(0, 5) = m_sMsg_10_UC_WE_CONFIRM   'WEC
            grdILAlloc(0, 6) = m_sMsg_6_UC_WD_CXL        'WDP
            grdILAlloc(0, 7) = m_sMsg_6_UC_WE_CXL        'WEP
            grdILAlloc(0, 8) = m_sMsg_7_UC_N_ALLOC       'N ALLOC
            grdILAlloc.Cols(8).AllowEditing = True
            grdILAlloc.Cols(8).Visible = True

            bFormLoaded = False

            While iRow < mdtAlloc.Rows.Count
                grdILAlloc.Rows.Add()

                If iRoomTypeID > 0 Then
                    ' A plan code shows as allocated only when its row matches the selected season
                    ' and room type and has a discount ID other than -1. Then the grid shows that
                    ' ID, a checked Allow box and the allocated count; otherwise it shows -1,
                    ' unchecked and 0, which ApplyDiscounts treats as a new row.
                    If CInt(mdtAlloc.Rows(iRow)("VM_RT_SeasonID")) = m_iSelectedSeasonID AndAlso CInt(mdtAlloc.Rows(iRow)("RoomTypeID")) = iRoomTypeID AndAlso CInt(mdtAlloc.Rows(iRow)("VM_RT_DiscountID")) <> -1 Then
                        grdILAlloc(iRow + 1, 0) = CInt(mdtAlloc.Rows(iRow)("VM_RT_DiscountID"))
                        grdILAlloc(iRow + 1, 1) = True
                        grdILAlloc(iRow + 1, 8) = CStr(mdtAlloc.Rows(iRow)("Allocated"))
                    Else 'ALWAYS INITIALIZE LINE TO NO ALLOC
                        grdILAlloc(iRow + 1, 0) = -1
                        grdILAlloc(iRow + 1, 1) = False
                        grdILAlloc(iRow + 1, 8) = "0"
                    End If
                Else 'ALWAYS INITIALIZE LINE TO NO ALLOC
                    grdILAlloc(iRow + 1, 0) = -1
                    grdILAlloc(iRow + 1, 1) = False
                    grdILAlloc(iRow + 1, 8) = "0"
                End If
                grdILAlloc(iRow + 1, 2) = CStr(mdtAlloc.Rows(iRow)("PlanCode"))           ' PLAN CD
                grdILAlloc(iRow + 1, 3) = CStr(mdtAlloc.Rows(iRow)("DiscountCode"))       ' DISC CODE
                grdILAlloc(iRow + 1, 4) = CInt(mdtAlloc.Rows(iRow)("WD_ConfirmCodeID"))   ' N WD CONFIRM
                grdILAlloc(iRow + 1, 5) = CInt(mdtAlloc.Rows(iRow)("WE_ConfirmCodeID"))   ' N WE CONFIRM
                grdILAlloc(iRow + 1, 6) = CInt(mdtAlloc.Rows(iRow)("WD_CXLCodeID"))       ' N WD CXL POL
                grdILAlloc(iRow + 1, 7) = CInt(mdtAlloc.Rows(iRow)("WE_CXLCodeID"))       ' N WE CXL POL
                ' Column 9 starts False, so ApplyDiscounts skips each row until its flag is set
                ' True.
                grdILAlloc(iRow + 1, 9) = False                                           ' Needs to be updated

                grdILAlloc(iRow + 1, 10) = CBool(mdtAlloc.Rows(iRow)("ParticipationReq"))
                ' Column 11 keeps the plan code ID that PlanCodeInAllocGrid searches and that
                ' ApplyDiscounts writes into new records.
                grdILAlloc(iRow + 1, 11) = CInt(mdtAlloc.Rows(iRow)("VM_RT_PlanCodeID"))


                iRow = iRow + 1
            End While
            ' Sorting happens before the blank row is removed; RemoveBlankRows finds it wherever
            ' the sort placed it.
            grdILAlloc.Sort(SortFlags.Ascending, 2)
            GroupBox6.Enabled = True
            grdILAlloc.Visible = True
            grdILAlloc.Enabled = True
            RemoveBlankRows()
        End If

        bFormLoaded = FirstPass

    End Sub

End Class
