' Keeps the plan-code allocation grid grdMRAlloc in step with the discount tables for the selected
' season and room type. PopulateAllocations fills the grid from MakeRes.GetPlanCodesBySeasonRT,
' one row per plan code below a header row. ApplyDiscounts walks the rows flagged in column 9 to
' delete, update or add discount rows, queues command strings in m_aCmdList and saves both
' discount tables through MakeRes.UpdateTable. When the selection in grdMRRT moves, the handler
' first applies pending edits for the room type being left and only then reloads the grid for the
' new one. These paths share the form fields m_iSelected_MRRTID, m_iSelected_VMRTID,
' m_iSelectedSeasonID, m_RowRT and bFormLoaded.
Option Compare Text
Option Strict Off
Option Explicit On
Imports BelroVan.Business
Partial Public Class frm_MRSetIntAcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid columns read here: 0 holds the MR_DiscountID (-1 when no saved discount row is linked),
    ''' 1 the allow checkbox, 2 the plan code, 4 to 7 the confirm and cancel code IDs, 8 the
    ''' allocated count, 9 the pending-change flag and 11 the plan code ID. Only rows with column 9
    ''' set are acted on, and column 9 is cleared on every row the loop passes.
    ''' </summary>
    Private Sub ApplyDiscounts()
        'IMPLEMENT DISCOUNTS REAPEATED FROM frm_MRSetUp sub of same 
        Dim mdtMRDiscount As New DataTable
        Dim mdtVMDiscount As New DataTable
        Dim mdtVMDiscounttemp As New DataTable
        Dim iR As Integer
        Dim selectedDiscountRowView As DataRowView
        Dim newDiscountRow As DataRow
        ' UpdatedVM_Discount gates the save of mdtMRDiscount and UpdatedMR_Discount gates the save
        ' of mdtVMDiscount, so go by where each flag is read, not by its name.
        Dim UpdatedMR_Discount As Boolean = False
        Dim UpdatedVM_Discount As Boolean = False
        Dim ConfString As String
        Dim PlanCodeID As Integer


        If m_iSelected_MRRTID > 0 AndAlso m_iSelectedSeasonID > 0 Then
            ' Both discount tables are read for the same season and VM room type and differ only
            ' in the last argument; m_iSelected_VMRTID is refreshed to match.
            Dim onlyOneRoomType As Integer = MakeRes.GetVMRoomTypeID(m_iSelected_MRRTID)
            m_iSelected_VMRTID = onlyOneRoomType
            mdtMRDiscount = MakeRes.GetDiscount(m_iSelectedSeasonID, onlyOneRoomType, 0)
            mdtVMDiscount = MakeRes.GetDiscount(m_iSelectedSeasonID, onlyOneRoomType, 1)

            'determine changes and add/update records

            iR = 1
            UpdatedMR_Discount = False
            UpdatedVM_Discount = False

            ' Row 0 is the header, so the walk starts at row 1.
            While iR < grdMRAlloc.Rows.Count

                ' The IsNumeric test skips rows whose column 0 is empty or text, so the CInt calls
                ' below only see numbers.
                If CBool(grdMRAlloc(iR, 9)) AndAlso IsNumeric(CStr(grdMRAlloc(iR, 0))) Then ' discount record has been selected/allocated
                    ' Filtering on column 0 finds the saved MR discount row for this plan code.
                    Dim mrDiscountMatches As New System.Data.DataView(mdtMRDiscount, "MR_DiscountID=" & CStr(grdMRAlloc(iR, 0)), "MR_DiscountID", DataViewRowState.CurrentRows)
                    ' The VM view starts unfiltered and is only enumerated after its RowFilter is
                    ' set from the plan code.
                    Dim vmDiscountMatches As New System.Data.DataView(mdtVMDiscount)
                    If CInt(grdMRAlloc(iR, 0)) <> -1 Then ' discount has a value in pk MR_DiscountID


                        ' the is not a new allocation now we see if it needs to be updated
                        If Not CBool(grdMRAlloc(iR, 1)) Then ' the allocation has been unchecked
                            For Each selectedDiscountRowView In mrDiscountMatches ' this should only ever show one record to delete
                                ' The command string is start date, end date, room type ID and
                                ' plan code joined by "~"; the escaped slashes keep "/" as the
                                ' separator whatever the culture's date separator is. Code 3 is
                                ' queued only when MakeRes.UpdateCRSStatus returns True for the
                                ' plan code.
                                ConfString = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & CStr(onlyOneRoomType) & "~" & CStr(grdMRAlloc(iR, 2))
                                If MakeRes.UpdateCRSStatus(CStr(grdMRAlloc(iR, 2))) Then m_aCmdList.Insert(0, New ComboArray(ConfString, 3))
                                selectedDiscountRowView.BeginEdit()
                                ' For a row loaded from the database, Delete marks it Deleted
                                ' instead of dropping it, so the later UpdateTable call still sees
                                ' it as a change to send.
                                selectedDiscountRowView.Delete()
                                selectedDiscountRowView.EndEdit()
                            Next
                        Else
                            ConfString = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & CStr(onlyOneRoomType) & "~" & CStr(grdMRAlloc(iR, 2))
                            If MakeRes.UpdateCRSStatus(CStr(grdMRAlloc(iR, 2))) Then m_aCmdList.Insert(0, New ComboArray(ConfString, 3))
                            ' Each Insert at index 0 puts the newest command first, so code 4 ends
                            ' up ahead of code 3 for the same string.
                            m_aCmdList.Insert(0, New ComboArray(ConfString, 4))
                            'v6.6b changes made to allow for generic house seasons with no room types
                            If m_RowRT > 0 Then
                                ' The allocated count is capped at column 2 of the current grdMRRT
                                ' row: with 10 there and 12 in column 8, column 8 becomes 10
                                ' before it is copied into the discount row.
                                If CInt(grdMRAlloc(iR, 8)) > CInt(grdMRRT(m_RowRT, 2)) Then grdMRAlloc(iR, 8) = CInt(grdMRRT(m_RowRT, 2))
                            Else ' house season no room types
                                ' With no room type row selected (m_RowRT of 0 or less), the cap
                                ' comes from TotalNumberRooms of the mdtMRRT row for the selected
                                ' room type.
                                Dim mrrtrows As New System.Data.DataView(mdtMRRT, "MR_RoomTypeID=" & CStr(m_iSelected_MRRTID), "MR_RoomTypeID", DataViewRowState.CurrentRows)

                                For Each mrrt As DataRowView In mrrtrows
                                    If CInt(grdMRAlloc(iR, 8)) > CInt(mrrt("TotalNumberRooms")) Then grdMRAlloc(iR, 8) = CInt(mrrt("TotalNumberRooms"))
                                Next
                            End If
                            For Each selectedDiscountRowView In mrDiscountMatches
                                ' update the fields with what is in the grd
                                selectedDiscountRowView.BeginEdit()

                                selectedDiscountRowView("WD_ConfirmCodeID") = CInt(grdMRAlloc(iR, 4))
                                selectedDiscountRowView("WE_ConfirmCodeID") = CInt(grdMRAlloc(iR, 5))
                                selectedDiscountRowView("WD_CXLCodeID") = CInt(grdMRAlloc(iR, 6))
                                selectedDiscountRowView("WE_CXLCodeID") = CInt(grdMRAlloc(iR, 7))
                                selectedDiscountRowView("Allocated") = CInt(grdMRAlloc(iR, 8))
                                selectedDiscountRowView.EndEdit()
                            Next
                            ' VM rows are matched by the plan code ID looked up from the plan code
                            ' text and by season, not by discount ID, and receive the four codes
                            ' but not the allocated count.
                            PlanCodeID = MakeRes.GetMRPlanCodeID(CStr(grdMRAlloc(iR, 2)))
                            vmDiscountMatches.RowFilter = "PlanCodeID=" & CStr(PlanCodeID) & " AND MR_SeasonID = " & CStr(m_iSelectedSeasonID)

                            vmDiscountMatches.RowStateFilter = DataViewRowState.CurrentRows
                            For Each selectedDiscountRowView In vmDiscountMatches
                                ' update the fields with what is in the grd
                                selectedDiscountRowView.BeginEdit()
                                selectedDiscountRowView("WD_ConfirmCodeID") = CInt(grdMRAlloc(iR, 4))
                                selectedDiscountRowView("WE_ConfirmCodeID") = CInt(grdMRAlloc(iR, 5))
                                selectedDiscountRowView("WD_CXLCodeID") = CInt(grdMRAlloc(iR, 6))
                                selectedDiscountRowView("WE_CXLCodeID") = CInt(grdMRAlloc(iR, 7))
                                selectedDiscountRowView.EndEdit()
                                UpdatedMR_Discount = True

                            Next
                        End If

                        ' reset row
                        grdMRAlloc(iR, 0) = -1 'ID
                        ' An existing row is reset once handled; UpdatedVM_Discount is set even
                        ' when the only change was a deletion, so the delete is saved.
                        grdMRAlloc(iR, 9) = False
                        UpdatedVM_Discount = True
                    ElseIf CInt(grdMRAlloc(iR, 0)) = -1 Then ' new record to insert into the discount choice table
                        ' A new discount row is added only when the allow box is checked, but the
                        ' VM rows below are refreshed either way.
                        If CBool(grdMRAlloc(iR, 1)) Then
                            ConfString = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & CStr(onlyOneRoomType) & "~" & CStr(grdMRAlloc(iR, 2))
                            If MakeRes.UpdateCRSStatus(CStr(grdMRAlloc(iR, 2))) Then m_aCmdList.Insert(0, New ComboArray(ConfString, 3))
                            m_aCmdList.Insert(0, New ComboArray(ConfString, 4))
                            UpdatedVM_Discount = True
                            newDiscountRow = mdtMRDiscount.NewRow
                            newDiscountRow.Item("MR_SeasonID") = m_iSelectedSeasonID
                            newDiscountRow.Item("RoomTypeID") = onlyOneRoomType
                            ' The plan code ID comes from column 11, filled by
                            ' PopulateAllocations.
                            newDiscountRow.Item("PlanCodeID") = CInt(grdMRAlloc(iR, 11))
                            newDiscountRow.Item("WD_ConfirmCodeID") = CInt(grdMRAlloc(iR, 4))
                            newDiscountRow.Item("WE_ConfirmCodeID") = CInt(grdMRAlloc(iR, 5))
                            newDiscountRow.Item("WD_CXLCodeID") = CInt(grdMRAlloc(iR, 6))
                            newDiscountRow.Item("WE_CXLCodeID") = CInt(grdMRAlloc(iR, 7))
                            newDiscountRow.Item("Allocated") = CInt(grdMRAlloc(iR, 8))
                            mdtMRDiscount.Rows.Add(newDiscountRow)
                        End If

                        PlanCodeID = MakeRes.GetMRPlanCodeID(CStr(grdMRAlloc(iR, 2)))
                        vmDiscountMatches.RowFilter = "PlanCodeID=" & CStr(PlanCodeID) & " AND MR_SeasonID = " & CStr(m_iSelectedSeasonID)

                        vmDiscountMatches.RowStateFilter = DataViewRowState.CurrentRows
                        For Each selectedDiscountRowView In vmDiscountMatches
                            ' update the fields with what is in the grd
                            selectedDiscountRowView.BeginEdit()
                            selectedDiscountRowView("WD_ConfirmCodeID") = CInt(grdMRAlloc(iR, 4))
                            selectedDiscountRowView("WE_ConfirmCodeID") = CInt(grdMRAlloc(iR, 5))
                            selectedDiscountRowView("WD_CXLCodeID") = CInt(grdMRAlloc(iR, 6))
                            selectedDiscountRowView("WE_CXLCodeID") = CInt(grdMRAlloc(iR, 7))
                            selectedDiscountRowView.EndEdit()
                            UpdatedMR_Discount = True
                        Next
                        ' Column 0 becomes 0 here, not the new row's ID.
                        grdMRAlloc(iR, 0) = 0
                        grdMRAlloc(iR, 9) = False ' reset the checkbox
                        UpdatedVM_Discount = True
                    End If
                End If
                grdMRAlloc(iR, 9) = False
                iR += 1
            End While

            ' save record ONLY if there is an allocation that has been FLAGGED FOR SAVE
            If UpdatedVM_Discount Then
                ' UpdateTable writes the pending changes, then AcceptChanges marks every row
                ' Unchanged so the in-memory table matches what was saved.
                MakeRes.UpdateTable(mdtMRDiscount)
                mdtMRDiscount.AcceptChanges()
            End If

            ' v6.6 note: continue to update the values for the selected row for vm_discount
            If UpdatedMR_Discount Then
                MakeRes.UpdateTable(mdtVMDiscount)
                mdtVMDiscount.AcceptChanges()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs before the room type grid's selection moves. Pending edits belong to the room type
    ''' being left, so ApplyDiscounts runs while m_iSelected_MRRTID still holds the old ID and
    ''' m_RowRT points at the old row, whose column 2 caps the allocated count; m_RowRT is then set
    ''' back for ApplyRoomTypes. Reassigning the ID first would save the edits against the new room
    ''' type.
    ''' </summary>
    Private Sub grdMRRT_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdMRRT.BeforeRowColChange
        ' PopulateAllocations clears bFormLoaded while it rebuilds the grid, so selection changes
        ' raised then are ignored.
        If bFormLoaded Then
            m_RowRT = e.NewRange.r2
            m_LastAllocRowChanged = -1

            ' Moves onto the header row (r2 of 0) and moves within the same row, such as a column
            ' change, are ignored.
            If e.NewRange.r2 > 0 AndAlso e.OldRange.r2 <> e.NewRange.r2 Then
                If mdtMRRT.Rows.Count > 0 AndAlso grdMRRT.Rows.Count > 1 Then

                    If e.NewRange.r1 > 0 And e.NewRange.r1 > 0 Then
                        ' While m_bFirstInit is True nothing is applied; only the new room type is
                        ' loaded.
                        If Not m_bFirstInit Then
                            m_RowRT = e.OldRange.r2
                            ApplyDiscounts()
                            m_RowRT = e.NewRange.r2
                            ApplyRoomTypes()
                        End If
                        ' A room type ID of -1 in column 0 hides the allocation group instead of
                        ' loading it.
                        m_iSelected_MRRTID = CInt(grdMRRT.Item(e.NewRange.r2, 0))
                        If m_iSelected_MRRTID <> -1 Then
                            m_iSelected_VMRTID = MakeRes.GetVMRoomTypeID(m_iSelected_MRRTID)
                            PopulateAllocations()
                            GroupBox6.Visible = True
                            GroupBox6.Enabled = True
                        Else
                            m_iSelected_VMRTID = -1
                            GroupBox6.Visible = False
                            GroupBox6.Enabled = False
                        End If
                    End If
                Else ' no rows in the grid; that means 'NONE' or we have a house season

                    ' With no room type rows, both selected IDs are cleared so later calls skip
                    ' the allocation work.
                    m_iSelected_MRRTID = -1
                    m_iSelected_VMRTID = -1
                    GroupBox6.Visible = False
                    GroupBox6.Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scans every row from 0, header included, comparing column 11 by late binding under Option
    ''' Strict Off; returns True at the first match and False when no row matches.
    ''' </summary>
    Private Function PlanCodeInAllocGrid(ByVal PlanCodeID As Integer) As Boolean
        Dim i As Integer = 0
        PlanCodeInAllocGrid = False
        While i < grdMRAlloc.Rows.Count
            If grdMRAlloc(i, 11) = PlanCodeID Then
                PlanCodeInAllocGrid = True
                Exit Function
            End If
            i += 1
        End While
    End Function

    ''' <summary>
    ''' Removes every row whose plan code in column 2 is Nothing or whitespace. After one removal
    ''' the scan restarts at row 0, because RemoveItem shifts later rows up; the outer loop ends
    ''' after a full pass removes nothing. The header stays as long as its column 2 caption is not
    ''' blank.
    ''' </summary>
    Private Sub RemoveBlankRows()
        Dim i As Integer
        Dim bDone As Boolean = False

        While Not bDone
            i = 0
            Dim bRowRemoved As Boolean = False
            While i < grdMRAlloc.Rows.Count And Not bRowRemoved
                If grdMRAlloc(i, 2) Is Nothing OrElse Trim(grdMRAlloc(i, 2)) = "" Then
                    bRowRemoved = True
                    grdMRAlloc.RemoveItem(i)
                End If
                i = i + 1
            End While

            If Not bRowRemoved Then
                bDone = True
            End If
        End While
    End Sub

    ''' <summary>
    ''' Rebuilds grdMRAlloc for the selected season and room type. Clearing bFormLoaded keeps
    ''' grdMRRT_BeforeRowColChange from acting on selection changes raised while rows are added and
    ''' sorted; the saved value is restored at the end.
    ''' </summary>
    Private Sub PopulateAllocations()
        Dim i As Integer
        Dim vmRoomTypeID As Integer
        Dim bInitialLoad As Boolean = bFormLoaded
        bFormLoaded = False

        mdtAlloc.Clear()

        ' With no room type selected the group is shown but disabled and the grid is not reloaded.
        If m_iSelected_MRRTID = -1 Then
            GroupBox6.Visible = True
            GroupBox6.Enabled = False
        ElseIf m_iSelectedSeasonID > 0 Then ' get the selected disp_id and fill the grid with MR_DiscountID records
            vmRoomTypeID = MakeRes.GetVMRoomTypeID(m_iSelected_MRRTID)
            mdtAlloc = MakeRes.GetPlanCodesBySeasonRT(m_iSelectedSeasonID, vmRoomTypeID, 0)
            m_dvLU = Nothing
            ' m_dvLU is rebuilt over the freshly fetched table.
            m_dvLU = New System.Data.DataView(mdtAlloc)

            i = 0
            grdMRAlloc.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            ' Two rows leave the header and one empty row; each Rows.Add appends at the end while
            ' data goes to row i + 1. With 3 plan codes the grid reaches 5 rows, rows 1 to 3
            ' filled and row 4 blank, and RemoveBlankRows then leaves 4. With no plan codes only
            ' the header remains.
            grdMRAlloc.Rows.Count = 2

            grdMRAlloc(0, 1) = m_sMsg_5_UC_ALLOW
            grdMRAlloc(0, 2) = m_sMsg_7_UC_PLAN_CD
            grdMRAlloc(0, 3) = m_sMsg_10_UC_VM_DISC_CD
            grdMRAlloc(0, 4) = m_sMsg_10_UC_WD_CONFIRM
            grdMRAlloc(0, 5) = m_sMsg_10_UC_WE_CONFIRM
            grdMRAlloc(0, 6) = m_sMsg_6_UC_WD_CXL
            grdMRAlloc(0, 7) = m_sMsg_6_UC_WE_CXL
            grdMRAlloc(0, 8) = m_sMsg_7_UC_N_ALLOC
            ' Column 8 is hidden and read-only; its values are stored as strings here and read
            ' back with CInt in ApplyDiscounts.
            grdMRAlloc.Cols(8).AllowEditing = False
            grdMRAlloc.Cols(8).Visible = False 'allowing the column to display will not massage the data properly
            bFormLoaded = False 'prepare grid for sorting and initializing for allocation
            While i < mdtAlloc.Rows.Count
                grdMRAlloc.Rows.Add()
                'see if the row of data being evaluated pre-existis in the vm_discount table.  
                If vmRoomTypeID > 0 Then
                    ' A record counts as allocated only when it matches the selected season and VM
                    ' room type and carries a discount ID other than -1.
                    If CInt(mdtAlloc.Rows(i)("MR_SeasonID")) = m_iSelectedSeasonID AndAlso CInt(mdtAlloc.Rows(i)("RoomTypeID")) = vmRoomTypeID AndAlso CInt(mdtAlloc.Rows(i)("MR_DiscountID")) <> -1 Then 'then record has been allocated
                        grdMRAlloc(i + 1, 0) = CInt(mdtAlloc.Rows(i)("MR_DiscountID"))
                        grdMRAlloc(i + 1, 1) = True
                        grdMRAlloc(i + 1, 8) = CStr(mdtAlloc.Rows(i)("Allocated"))
                    Else  ' row not allocated
                        grdMRAlloc(i + 1, 0) = -1
                        grdMRAlloc(i + 1, 1) = False
                        grdMRAlloc(i + 1, 8) = "0"
                    End If
                Else ' no allocation selected so row will come back -1 for id, false for conditional row visibility and 0 for allocated
                    grdMRAlloc(i + 1, 0) = -1
                    grdMRAlloc(i + 1, 1) = False
                    grdMRAlloc(i + 1, 8) = "0"
                End If

                grdMRAlloc(i + 1, 2) = CStr(mdtAlloc.Rows(i)("PlanCode"))
                grdMRAlloc(i + 1, 3) = CStr(mdtAlloc.Rows(i)("DiscountCode"))
                grdMRAlloc(i + 1, 4) = CInt(mdtAlloc.Rows(i)("WD_ConfirmCodeID")) 'changed from 'confirm code' to 'confirm code id'
                grdMRAlloc(i + 1, 5) = CInt(mdtAlloc.Rows(i)("WE_ConfirmCodeID")) 'changed from 'confirm code' to 'confirm code id'
                grdMRAlloc(i + 1, 6) = CInt(mdtAlloc.Rows(i)("WD_CXLCodeID")) 'changed from 'confirm code' to 'confirm code id'
                grdMRAlloc(i + 1, 7) = CInt(mdtAlloc.Rows(i)("WE_CXLCodeID")) 'changed from 'confirm code' to 'confirm code id'
                ' Column 9 starts False so a fresh load has no pending changes; column 11 keeps
                ' the plan code ID used by ApplyDiscounts and PlanCodeInAllocGrid.
                grdMRAlloc(i + 1, 9) = False
                grdMRAlloc(i + 1, 10) = CBool(mdtAlloc.Rows(i)("ParticipationReq"))
                grdMRAlloc(i + 1, 11) = CInt(mdtAlloc.Rows(i)("MR_PlanCodeID"))
                i = i + 1
            End While
            ' sort grid for consistancy in allocation changes
            grdMRAlloc.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 2)
            GroupBox6.Enabled = True
            grdMRAlloc.Visible = True
            grdMRAlloc.Enabled = True
            ' Runs after the sort, so the blank row is removed wherever the sort placed it.
            RemoveBlankRows()
        End If

        bFormLoaded = bInitialLoad
    End Sub

End Class
