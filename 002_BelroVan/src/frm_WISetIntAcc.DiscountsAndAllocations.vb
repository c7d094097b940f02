' Keeps the allocation grid grdILAlloc in step with the stored discount rows for the selected IL
' room type and season. PopulateAllocations fills the grid with the plan codes for the season and
' the mapped room type, and ticks a code as allowed when a discount row exists for it.
' ApplyDiscounts walks the rows whose column 9 flag is set. For each one it deletes, updates or
' adds a discount row, copies confirm and cancel codes to the matching plan rows, queues command
' strings in m_aCmdList, then saves both tables. When the room type grid moves to another row, the
' handler first applies the edits still shown for the old room type and then reloads the grid for
' the new one. The grid columns these methods share are: 0 discount ID or -1, 1 allowed, 2 plan
' code, 4 to 7 confirm and cancel code IDs, 8 allocated count, 9 pending flag, and 11 plan code
' ID.
Option Compare Text

Imports BelroVan.Business.WindSurfer
Imports BelroVan.Business
Imports BelroVan.Utilities
Imports BelroVan.Business.Utilities
Imports C1.Win.C1FlexGrid

Partial Public Class frm_WISetIntAcc
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

    ''' <summary>
    ''' Does nothing unless both an IL room type and a season are selected. GetDiscount with 0 gives
    ''' the discount rows, which are edited by ID; GetDiscount with 1 gives the plan rows, which are
    ''' matched by plan code ID and season and only take confirm and cancel codes.
    ''' </summary>
    Private Sub ApplyDiscounts()

        Dim dtNew As DataTable = New DataTable()
        Dim WI_Discounts As DataTable = New DataTable()
        Dim WI_Discounts_Plan As DataTable = New DataTable()

        If m_iSelected_ILRTID > 0 Then
            If m_iSelectedSeasonID > 0 Then
                Dim nRoomTypeID As Integer = GetVMRoomTypeID(m_iSelected_ILRTID)
                ' Refreshes m_iSelected_VMRTID so it matches the room type used to load the
                ' discount rows.
                m_iSelected_VMRTID = nRoomTypeID
                WI_Discounts = GetDiscount(m_iSelectedSeasonID, nRoomTypeID, 0)
                WI_Discounts_Plan = GetDiscount(m_iSelectedSeasonID, nRoomTypeID, 1)
                ' Starts at 1 because row 0 holds the column captions.
                Dim n As Integer = 1
                Dim bNeedSave As Boolean = False
                Dim bNeedSave_Plan As Boolean = False

                Do While n < grdILAlloc.Rows.Count
                    If CBool(grdILAlloc(n, 9)) Then
                        ' A row whose column 0 is not numeric is skipped, but its flag is still
                        ' cleared below.
                        If IsNumeric(CStr(grdILAlloc(n, 0))) Then

                            Dim dvRemove As DataView = New DataView(WI_Discounts, "WI_DiscountID=" & CStr(grdILAlloc(n, 0)), "WI_DiscountID", DataViewRowState.CurrentRows)
                            Dim dvEnable As DataView = New DataView(WI_Discounts_Plan)

                            ' An ID other than -1 means a discount row is already stored for this
                            ' plan code.
                            If CInt(grdILAlloc(n, 0)) <> -1 Then

                                ' When the allowed box is unticked, the stored row is deleted. A
                                ' type 3 command is queued for it only if UpdateCRSStatus accepts
                                ' the plan code.
                                If Not CBool(grdILAlloc(n, 1)) Then

                                    Dim drv As DataRowView
                                    Dim sCRS_Updates As String
                                    For Each drv In dvRemove
                                        ' The command text is start~end~room type~plan code. For
                                        ' room type 12 this gives "<start>~<end>~12~<plan code>".
                                        ' The "/" in the format is escaped, so the dates keep
                                        ' slashes under any culture's date separator.
                                        sCRS_Updates = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & nRoomTypeID & "~" & CStr(grdILAlloc(n, 2))
                                        If UpdateCRSStatus(CStr(grdILAlloc(n, 2))) Then
                                            ' Inserting at index 0 puts the newest command first,
                                            ' so m_aCmdList ends up in reverse order of queuing.
                                            m_aCmdList.Insert(0, New ComboArray(sCRS_Updates, 3))
                                        End If
                                        ' Delete marks the underlying row as deleted; it stays in
                                        ' WI_Discounts until AcceptChanges after the save.
                                        drv.BeginEdit()
                                        drv.Delete()
                                        drv.EndEdit()
                                    Next
                                Else
                                    ' When the row is still allowed, a type 3 command is queued
                                    ' only if UpdateCRSStatus accepts the plan code, but a type 4
                                    ' command is always queued. Both go in at index 0, so the type
                                    ' 4 entry ends up ahead of the type 3 one.
                                    Dim sCRS_Updates As String = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & nRoomTypeID & "~" & CStr(grdILAlloc(n, 2))
                                    If UpdateCRSStatus(CStr(grdILAlloc(n, 2))) Then
                                        m_aCmdList.Insert(0, New ComboArray(sCRS_Updates, 3))
                                    End If
                                    m_aCmdList.Insert(0, New ComboArray(sCRS_Updates, 4))

                                    ' Caps the allocated count at the room type's total. With
                                    ' m_RowRT above 0, the total is column 2 of that row in
                                    ' grdILRT; otherwise it is TotalNumberRooms from the mdtILRT
                                    ' rows for the selected room type. For example, 15 allocated
                                    ' against a total of 10 becomes 10, while 8 stays 8.
                                    If m_RowRT > 0 Then
                                        If CInt(grdILAlloc(n, 8)) > CInt(grdILRT(m_RowRT, 2)) Then
                                            grdILAlloc(n, 8) = CInt(grdILRT(m_RowRT, 2))
                                        End If
                                    Else
                                        Dim dv As DataView = New DataView(mdtILRT, "WI_RoomTypeID=" & CStr(m_iSelected_ILRTID), "WI_RoomTypeID", DataViewRowState.CurrentRows)
                                        Dim drv As DataRowView
                                        For Each drv In dv
                                            If CInt(grdILAlloc(n, 8)) > CInt(drv("TotalNumberRooms")) Then
                                                grdILAlloc(n, 8) = CInt(drv("TotalNumberRooms"))
                                            End If
                                        Next
                                    End If

                                    ' Writes the grid's codes and the possibly capped allocation
                                    ' into the stored discount row.
                                    Dim drv1 As DataRowView
                                    For Each drv1 In dvRemove
                                        drv1.BeginEdit()
                                        drv1("WD_ConfirmCodeID") = CInt(grdILAlloc(n, 4))
                                        drv1("WE_ConfirmCodeID") = CInt(grdILAlloc(n, 5))
                                        drv1("WD_CXLCodeID") = CInt(grdILAlloc(n, 6))
                                        drv1("WE_CXLCodeID") = CInt(grdILAlloc(n, 7))
                                        drv1("Allocated") = CInt(grdILAlloc(n, 8))
                                        drv1.EndEdit()
                                    Next


                                    ' Plan rows for the same plan code and season get the same
                                    ' confirm and cancel codes, but not the allocation.
                                    Dim nPlanID As Integer = GetWIPlanCodeID(grdILAlloc(n, 2))
                                    dvEnable.RowFilter = "PlanCodeID=" & nPlanID & " AND WI_SeasonID = " & m_iSelectedSeasonID
                                    dvEnable.RowStateFilter = DataViewRowState.CurrentRows

                                    For Each drv As DataRowView In dvEnable
                                        drv.BeginEdit()
                                        drv("WD_ConfirmCodeID") = CInt(grdILAlloc(n, 4))
                                        drv("WE_ConfirmCodeID") = CInt(grdILAlloc(n, 5))
                                        drv("WD_CXLCodeID") = CInt(grdILAlloc(n, 6))
                                        drv("WE_CXLCodeID") = CInt(grdILAlloc(n, 7))
                                        drv.EndEdit()
                                        bNeedSave_Plan = True
                                    Next
                                End If

                                ' Once an existing row is handled, whether deleted or updated,
                                ' column 0 is set to -1 and bNeedSave is raised.
                                grdILAlloc(n, 0) = -1
                                grdILAlloc(n, 9) = False
                                bNeedSave = True

                            Else
                                ' For a row with no stored discount, a new discount row is added
                                ' only when the allowed box is ticked, and it takes its plan code
                                ' ID from column 11. The plan rows are updated either way.
                                If CInt(grdILAlloc(n, 0)) = -1 Then

                                    If CBool(grdILAlloc(n, 1)) Then
                                        Dim sCRS_Updates As String = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & nRoomTypeID & "~" & CStr(grdILAlloc(n, 2))
                                        If UpdateCRSStatus(CStr(grdILAlloc(n, 2))) Then
                                            m_aCmdList.Insert(0, New ComboArray(sCRS_Updates, 3))
                                        End If
                                        m_aCmdList.Insert(0, New ComboArray(sCRS_Updates, 4))
                                        bNeedSave = True
                                        Dim drw As DataRow = WI_Discounts.NewRow
                                        drw.Item("WI_SeasonID") = m_iSelectedSeasonID
                                        drw.Item("RoomTypeID") = nRoomTypeID
                                        drw.Item("PlanCodeID") = CInt(grdILAlloc(n, 11)) 'PlanCodeID
                                        drw.Item("WD_ConfirmCodeID") = CInt(grdILAlloc(n, 4))
                                        drw.Item("WE_ConfirmCodeID") = CInt(grdILAlloc(n, 5))
                                        drw.Item("WD_CXLCodeID") = CInt(grdILAlloc(n, 6))
                                        drw.Item("WE_CXLCodeID") = CInt(grdILAlloc(n, 7))
                                        drw.Item("Allocated") = CInt(grdILAlloc(n, 8))
                                        WI_Discounts.Rows.Add(drw)
                                    End If

                                    Dim nPlanID As Integer = GetWIPlanCodeID(grdILAlloc(n, 2))
                                    dvEnable.RowFilter = "PlanCodeID=" & nPlanID & " AND WI_SeasonID = " & m_iSelectedSeasonID
                                    dvEnable.RowStateFilter = DataViewRowState.CurrentRows

                                    Dim drv As DataRowView
                                    For Each drv In dvEnable
                                        drv.BeginEdit()
                                        drv("WD_ConfirmCodeID") = CInt(grdILAlloc(n, 4))
                                        drv("WE_ConfirmCodeID") = CInt(grdILAlloc(n, 5))
                                        drv("WD_CXLCodeID") = CInt(grdILAlloc(n, 6))
                                        drv("WE_CXLCodeID") = CInt(grdILAlloc(n, 7))
                                        drv.EndEdit()
                                        bNeedSave_Plan = True
                                    Next
                                End If

                                grdILAlloc(n, 0) = 0
                                grdILAlloc(n, 9) = False
                                bNeedSave = True
                            End If

                        End If
                    End If
                    grdILAlloc(n, 9) = False
                    n += 1
                Loop

                ' Each table is written only if one of its rows changed. AcceptChanges afterwards
                ' marks the remaining rows unchanged and drops the deleted ones from the table.
                If bNeedSave Then
                    UpdateTable(WI_Discounts)
                    WI_Discounts.AcceptChanges()
                End If

                If bNeedSave_Plan Then
                    UpdateTable(WI_Discounts_Plan)
                    WI_Discounts_Plan.AcceptChanges()
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs before the room type grid's selection moves, so the allocation grid still shows the old
    ''' room type when this starts.
    ''' </summary>
    Private Sub grdILRT_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdILRT.BeforeRowColChange
        ' Ignored until the form has loaded. It is also ignored while PopulateAllocations runs,
        ' because that method clears bFormLoaded.
        If Not bFormLoaded Then Return

        ' m_RowRT tracks the new row even when the rest of the handler is skipped.
        m_RowRT = e.NewRange.r2
        m_LastAllocRowChanged = -1

        ' Nothing more happens when the caption row is targeted or when the selection stays on the
        ' same row.
        If e.NewRange.r2 > 0 Then
            If e.OldRange.r2 <> e.NewRange.r2 Then
                If mdtILRT.Rows.Count > 0 AndAlso grdILRT.Rows.Count > 1 Then
                    If e.NewRange.r1 > 0 And e.NewRange.r1 > 0 Then
                        If Not m_bFirstInit Then
                            m_RowRT = e.OldRange.r2
                            ApplyDiscounts()
                            m_RowRT = e.NewRange.r2
                            ApplyRoomTypes()
                        End If

                        ' Column 0 of the room type grid holds the IL room type ID; -1 hides and
                        ' disables the allocation group.
                        m_iSelected_ILRTID = grdILRT.Item(e.NewRange.r2, 0)

                        If m_iSelected_ILRTID <> -1 Then
                            m_iSelected_VMRTID = GetVMRoomTypeID(m_iSelected_ILRTID)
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
                    ' With no room type data or no data rows in the grid, the selection is cleared
                    ' and the allocation group is hidden.
                    m_iSelected_ILRTID = -1
                    m_iSelected_VMRTID = -1
                    GroupBox6.Visible = False
                    GroupBox6.Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scans column 11 from row 0 and stops at the first row equal to PlanCodeID; returns False
    ''' when no row matches.
    ''' </summary>
    Private Function PlanCodeInAllocGrid(ByVal PlanCodeID As Integer) As Boolean
        Dim n As Integer = 0
        Dim bRet As Boolean = False

        Do While n < grdILAlloc.Rows.Count
            If grdILAlloc(n, 11) = PlanCodeID Then
                bRet = True
                Exit Do
            End If
            n += 1
        Loop
        Return bRet
    End Function

    Private Sub RemoveBlankRows()


        Dim bNoBlankRow As Boolean = False
        Dim n As Integer

        ' Each pass removes at most one row whose plan code is empty or missing and then restarts
        ' from row 0, because RemoveItem shifts the later rows up. The loop ends when a full pass
        ' removes nothing, so two blank rows take three passes.
        Do While Not bNoBlankRow
            n = 0
            Dim bNoBlankRowFound As Boolean = False

            Do While n < grdILAlloc.Rows.Count And Not bNoBlankRowFound
                If grdILAlloc(n, 2) Is Nothing OrElse Trim(grdILAlloc(n, 2)) = "" Then
                    bNoBlankRowFound = True
                    grdILAlloc.RemoveItem(n)
                End If
                n = n + 1
            Loop

            If Not bNoBlankRowFound Then
                bNoBlankRow = True
            End If
        Loop


    End Sub
    ''' <summary>
    ''' Rebuilds the allocation grid for the selected room type and season from
    ''' GetPlanCodesBySeasonRT.
    ''' </summary>
    Private Sub PopulateAllocations()
        ' bFormLoaded is cleared so handlers that check it, such as grdILRT_BeforeRowColChange,
        ' return early while the grid is filled. It is restored on every exit.
        Dim bOrigLoad As Boolean = bFormLoaded
        bFormLoaded = False

        mdtAlloc.Clear()

        ' With no room type selected, the group stays visible but disabled and the grid is not
        ' refilled.
        If m_iSelected_ILRTID = -1 Then
            GroupBox6.Visible = True
            GroupBox6.Enabled = False
            bFormLoaded = bOrigLoad
            Return
        End If

        If m_iSelectedSeasonID <= 0 Then
            bFormLoaded = bOrigLoad
            Return
        End If

        Dim nVMRoomTypeID As Integer = GetVMRoomTypeID(m_iSelected_ILRTID)
        Dim i As Integer

        'set whether rates are active or not
        mdtAlloc = GetPlanCodesBySeasonRT(m_iSelectedSeasonID, nVMRoomTypeID, 0)
        ' m_dvLU is rebuilt over the newly loaded table.
        m_dvLU = Nothing
        m_dvLU = New DataView(mdtAlloc)

        i = 0
        With grdILAlloc
            .Clear(ClearFlags.Content)
            ' Rows.Count = 2 leaves the caption row plus one empty row. Each Rows.Add appends a
            ' row while data goes to row i + 1, so after n plan codes rows 1 to n hold data and
            ' row n + 1 is blank. For example, 3 codes give rows 0 to 4 with row 4 blank, and
            ' RemoveBlankRows drops it.
            .Rows.Count = 2
            .Item(0, 1) = m_sMsg_5_UC_ALLOW
            .Item(0, 2) = m_sMsg_7_UC_PLAN_CD
            .Item(0, 3) = m_sMsg_10_UC_VM_DISC_CD
            .Item(0, 4) = m_sMsg_10_UC_WD_CONFIRM
            .Item(0, 5) = m_sMsg_10_UC_WE_CONFIRM
            .Item(0, 6) = m_sMsg_6_UC_WD_CXL
            .Item(0, 7) = m_sMsg_6_UC_WE_CXL
            .Item(0, 8) = m_sMsg_7_UC_N_ALLOC
            ' Column 8 holds the allocated count, but it is hidden and cannot be edited in the
            ' grid.
            .Cols(8).AllowEditing = False
            .Cols(8).Visible = False
            bFormLoaded = False
            Do While i < mdtAlloc.Rows.Count
                .Rows.Add()
                ' A code is shown as allowed, with its discount ID and allocation, only when the
                ' loaded row's season and room type match the selection and its WI_DiscountID is
                ' not -1. Every other case gives ID -1, unticked, and allocation "0".
                If nVMRoomTypeID > 0 Then
                    If CInt(mdtAlloc.Rows(i).Item("WI_SeasonID")) = m_iSelectedSeasonID AndAlso CInt(mdtAlloc.Rows(i).Item("RoomTypeID")) = nVMRoomTypeID Then
                        If CInt(mdtAlloc.Rows(i).Item("WI_DiscountID")) <> -1 Then
                            .Item(i + 1, 0) = CInt(mdtAlloc.Rows(i).Item("WI_DiscountID"))
                            .Item(i + 1, 1) = True
                            .Item(i + 1, 8) = CStr(mdtAlloc.Rows(i).Item("Allocated"))
                        Else
                            .Item(i + 1, 0) = -1
                            .Item(i + 1, 1) = False
                            .Item(i + 1, 8) = "0"
                        End If
                    Else
                        .Item(i + 1, 0) = -1
                        .Item(i + 1, 1) = False
                        .Item(i + 1, 8) = "0"
                    End If
                Else
                    .Item(i + 1, 0) = -1
                    .Item(i + 1, 1) = False
                    .Item(i + 1, 8) = "0"
                End If
                .Item(i + 1, 2) = CStr(mdtAlloc.Rows(i).Item("PlanCode"))
                .Item(i + 1, 3) = CStr(mdtAlloc.Rows(i).Item("DiscountCode"))
                .Item(i + 1, 4) = CInt(mdtAlloc.Rows(i).Item("WD_ConfirmCodeID"))
                .Item(i + 1, 5) = CInt(mdtAlloc.Rows(i).Item("WE_ConfirmCodeID"))
                .Item(i + 1, 6) = CInt(mdtAlloc.Rows(i).Item("WD_CXLCodeID"))
                .Item(i + 1, 7) = CInt(mdtAlloc.Rows(i).Item("WE_CXLCodeID"))
                ' Every row starts with its pending flag clear, so ApplyDiscounts ignores rows the
                ' user has not touched.
                .Item(i + 1, 9) = False
                .Item(i + 1, 10) = CBool(mdtAlloc.Rows(i).Item("ParticipationReq"))
                ' Column 11 keeps the plan code ID that ApplyDiscounts uses when it adds a
                ' discount row and that PlanCodeInAllocGrid searches.
                .Item(i + 1, 11) = CInt(mdtAlloc.Rows(i).Item("WI_PlanCodeID"))
                i = i + 1
            Loop
            .Sort(SortFlags.Ascending, 2) 'Sort by Plan Code Column
        End With

        GroupBox6.Enabled = True
        grdILAlloc.Visible = True
        grdILAlloc.Enabled = True

        ' Runs after the sort because the sort can move the leftover blank row away from the end;
        ' RemoveBlankRows finds it wherever it lands.
        RemoveBlankRows()

        bFormLoaded = bOrigLoad
    End Sub
End Class
