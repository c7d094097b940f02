' Option Compare Text makes every String comparison in this file case-insensitive, including the
' blank plan-code test in RemoveBlankRows. PopulateAllocations loads the plan codes for the
' selected room type and season into grdEXAlloc. Edited rows are flagged True in column 9. When
' the user moves to another row of grdEXRT, the row-change handler first runs ApplyDiscounts for
' the room type being left, then loads the new one. ApplyDiscounts turns the flagged rows into
' deleted, updated or added season discount rows, copies the codes onto matching restriction rows,
' queues code commands in m_aCmdList and saves both tables. The form fields m_iSelected_EXRTID,
' m_iSelectedSeasonID, m_RowRT and bFormLoaded carry state between these steps.
Option Compare Text

Imports BelroVan.Business.Expedia
Imports C1.Win.C1FlexGrid

Partial Public Class frm_EXSetIntAcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes flagged grdEXAlloc rows back to the season discount and restriction tables. Column 0
    ''' holds EX_DiscountID (-1 when there is no discount row), column 1 is the allow check, column
    ''' 2 the plan code, columns 4-7 the confirm and cancel code IDs, column 8 the allocation,
    ''' column 9 the flag and column 11 EX_PlanCodeID.
    ''' </summary>
    Private Sub ApplyDiscounts()
        Dim dt As New DataTable
        Dim dtSeasonDiscount As New DataTable
        Dim dtSeasonRestriction As New DataTable
        Dim i As Integer

        Dim row As DataRowView
        Dim newrow As DataRow

        Dim bUpdated As Boolean
        Dim bRestrictionUpdated As Boolean

        Dim iRoomTypeID As Integer

        Dim iPlanCodeIDGrid As Integer

        Dim dvSeasonDiscount As DataView
        Dim dvSeasonRestriction As DataView

        ' Without both a room type and a season, nothing is read or saved and the grid flags stay
        ' set.
        If m_iSelected_EXRTID > 0 AndAlso m_iSelectedSeasonID > 0 Then
            iRoomTypeID = GetVMRoomTypeID(m_iSelected_EXRTID)
            m_iSelected_VMRTID = iRoomTypeID
            dtSeasonDiscount = GetDiscount(m_iSelectedSeasonID, iRoomTypeID, DiscountType.SeasonRate)
            dtSeasonRestriction = GetDiscount(m_iSelectedSeasonID, iRoomTypeID, DiscountType.SeasonRestriction)

            ' Row 0 is the header row, so the scan starts at 1.
            i = 1
            bUpdated = False
            bRestrictionUpdated = False

            While i < grdEXAlloc.Rows.Count

                ' Only flagged rows with a numeric column 0 are processed. The restriction view
                ' starts unfiltered and is filtered per plan code further down.
                If CBool(grdEXAlloc(i, 9)) AndAlso IsNumeric(grdEXAlloc(i, 0)) Then
                    dvSeasonDiscount = New DataView(dtSeasonDiscount, "EX_DiscountID=" & grdEXAlloc(i, 0), "EX_DiscountID", DataViewRowState.CurrentRows)
                    dvSeasonRestriction = New DataView(dtSeasonRestriction)
                Else
                    i = i + 1
                    Continue While
                End If

                ' A value other than -1 means a discount row already exists, so it is edited or
                ' deleted rather than added.
                If CInt(grdEXAlloc(i, 0)) <> -1 Then

                    ' An unchecked allow box deletes the matching discount rows. If the view is
                    ' empty, no command is queued either.
                    If Not CBool(grdEXAlloc(i, 1)) Then
                        'All Codes have been Removed
                        For Each row In dvSeasonDiscount
                            Dim sVMCode As String
                            ' The key has the form start~end~roomTypeID~planCode. The backslash
                            ' makes the slashes literal, so the culture's date separator cannot
                            ' change the key.
                            sVMCode = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & iRoomTypeID & "~" & CStr(grdEXAlloc(i, 2))

                            ' UpdateCRSStatus decides per plan code whether a type 3 command is
                            ' queued. Inserting at index 0 puts the newest command first in
                            ' m_aCmdList.
                            If UpdateCRSStatus(grdEXAlloc(i, 2)) Then
                                m_aCmdList.Insert(0, New Business.ComboArray(sVMCode, 3)) 'Update Codes
                            End If
                            row.BeginEdit()
                            row.Delete()
                            row.EndEdit()
                            bUpdated = True
                        Next
                    Else
                        Dim sVMCode As String
                        sVMCode = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & iRoomTypeID & "~" & CStr(grdEXAlloc(i, 2))

                        If UpdateCRSStatus(grdEXAlloc(i, 2)) Then
                            m_aCmdList.Insert(0, New Business.ComboArray(sVMCode, 3)) 'Update Codes
                        End If

                        ' This is inserted at 0 after the optional type 3 entry, so for this plan
                        ' code the type 4 command ends up ahead of the type 3 one.
                        m_aCmdList.Insert(0, New Business.ComboArray(sVMCode, 4)) 'Add Codes
                        ' The allocation is capped at the room type's total room count. For
                        ' example, 15 allocated against a count of 10 in grdEXRT column 2 becomes
                        ' 10.
                        If m_RowRT > 0 Then
                            If CInt(grdEXAlloc(i, 8)) > CInt(grdEXRT(Me.m_RowRT, 2)) Then
                                grdEXAlloc(i, 8) = CInt(grdEXRT(Me.m_RowRT, 2))
                            End If
                        Else
                            ' With no grdEXRT row recorded, the room count comes from mdtEXRT
                            ' instead, using the same cap.
                            Dim dv As New DataView(mdtEXRT, "EX_RoomTypeID=" & m_iSelected_EXRTID, "EX_RoomTypeID", DataViewRowState.CurrentRows)
                            For Each drv As DataRowView In dv
                                If CInt(grdEXAlloc(i, 8)) > CInt(drv("TotalNumberRooms")) Then
                                    grdEXAlloc(i, 8) = CInt(drv("TotalNumberRooms"))
                                End If
                            Next
                        End If

                        For Each row In dvSeasonDiscount
                            row.BeginEdit()
                            row("WD_ConfirmCodeID") = CInt(grdEXAlloc(i, 4))
                            row("WE_ConfirmCodeID") = CInt(grdEXAlloc(i, 5))
                            row("WD_CXLCodeID") = CInt(grdEXAlloc(i, 6))
                            row("WE_CXLCodeID") = CInt(grdEXAlloc(i, 7))
                            row("Allocated") = CInt(grdEXAlloc(i, 8))

                            row.EndEdit()
                            bUpdated = True
                        Next
                        iPlanCodeIDGrid = GetEXPlanCodeID(grdEXAlloc(i, 2))
                        ' Restriction rows are matched on plan code and season, not on discount
                        ' ID. Every matching row receives the grid's four code IDs.
                        dvSeasonRestriction.RowFilter = "PlanCodeID=" & iPlanCodeIDGrid & " AND EX_SeasonID = " & m_iSelectedSeasonID
                        dvSeasonRestriction.RowStateFilter = DataViewRowState.CurrentRows

                        For Each row In dvSeasonRestriction
                            row.BeginEdit()
                            row("WD_ConfirmCodeID") = CInt(grdEXAlloc(i, 4))
                            row("WE_ConfirmCodeID") = CInt(grdEXAlloc(i, 5))
                            row("WD_CXLCodeID") = CInt(grdEXAlloc(i, 6))
                            row("WE_CXLCodeID") = CInt(grdEXAlloc(i, 7))
                            row.EndEdit()
                            bRestrictionUpdated = True
                        Next

                    End If
                    ' The row is unflagged so that it is not written a second time on the next
                    ' call.
                    grdEXAlloc(i, 0) = -1
                    grdEXAlloc(i, 9) = False
                    bUpdated = True

                ElseIf CInt(grdEXAlloc(i, 0)) = -1 Then
                    ' A discount row is added only when the row is checked. The restriction rows
                    ' below are updated whether or not it is checked.
                    If CBool(grdEXAlloc(i, 1)) Then

                        Dim sVMCode As String
                        sVMCode = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & iRoomTypeID & "~" & CStr(grdEXAlloc(i, 2))

                        If UpdateCRSStatus(grdEXAlloc(i, 2)) Then
                            m_aCmdList.Insert(0, New Business.ComboArray(sVMCode, 3)) 'Update Codes
                        End If
                        m_aCmdList.Insert(0, New Business.ComboArray(sVMCode, 4))
                        bUpdated = True
                        ' The new row has the Added state, so UpdateTable can insert it.
                        ' PlanCodeID is taken from column 11.
                        newrow = dtSeasonDiscount.NewRow
                        newrow("EX_SeasonID") = m_iSelectedSeasonID
                        newrow("RoomTypeID") = iRoomTypeID
                        newrow("PlanCodeID") = CInt(grdEXAlloc(i, 11))
                        newrow("WD_ConfirmCodeID") = CInt(grdEXAlloc(i, 4))
                        newrow("WE_ConfirmCodeID") = CInt(grdEXAlloc(i, 5))
                        newrow("WD_CXLCodeID") = CInt(grdEXAlloc(i, 6))
                        newrow("WE_CXLCodeID") = CInt(grdEXAlloc(i, 7))
                        newrow("Allocated") = CInt(grdEXAlloc(i, 8))

                        dtSeasonDiscount.Rows.Add(newrow)
                    End If
                    iPlanCodeIDGrid = GetEXPlanCodeID(grdEXAlloc(i, 2))
                    dvSeasonRestriction.RowFilter = "PlanCodeID=" & iPlanCodeIDGrid & " AND EX_SeasonID = " & m_iSelectedSeasonID
                    dvSeasonRestriction.RowStateFilter = DataViewRowState.CurrentRows

                    For Each row In dvSeasonRestriction
                        row.BeginEdit()
                        row("WD_ConfirmCodeID") = CInt(grdEXAlloc(i, 4))
                        row("WE_ConfirmCodeID") = CInt(grdEXAlloc(i, 5))
                        row("WD_CXLCodeID") = CInt(grdEXAlloc(i, 6))
                        row("WE_CXLCodeID") = CInt(grdEXAlloc(i, 7))
                        row.EndEdit()
                        bRestrictionUpdated = True
                    Next
                    ' Setting 0 instead of -1 stops the row from being treated as unsaved again,
                    ' since later calls take the existing-row branch.
                    grdEXAlloc(i, 0) = 0
                    grdEXAlloc(i, 9) = False
                    bUpdated = True
                End If
                ' Clearing the flag here covers both branches and rows whose column 0 is neither
                ' case.
                grdEXAlloc(i, 9) = False
                i = i + 1
            End While
            ' UpdateTable must run before AcceptChanges, because AcceptChanges drops deleted rows
            ' and marks added and edited rows unchanged, leaving nothing to save.
            If bUpdated Then
                UpdateTable(dtSeasonDiscount)
                dtSeasonDiscount.AcceptChanges()
            End If
            If bRestrictionUpdated Then
                UpdateTable(dtSeasonRestriction)
                dtSeasonRestriction.AcceptChanges()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs only after the form has loaded. Moving to a different grdEXRT row saves the allocation
    ''' edits made for the previous room type, then shows the allocations of the newly selected one.
    ''' </summary>
    Private Sub grdEXRT_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdEXRT.BeforeRowColChange
        If bFormLoaded Then
            m_RowRT = e.NewRange.r2
            m_LastAllocRowChanged = -1
            ' The header row and re-selecting the same row are ignored, apart from the m_RowRT and
            ' m_LastAllocRowChanged updates above.
            If e.NewRange.r2 > 0 AndAlso e.OldRange.r2 <> e.NewRange.r2 Then
                If mdtEXRT.Rows.Count > 0 AndAlso grdEXRT.Rows.Count > 1 Then
                    If e.NewRange.r1 > 0 And e.NewRange.r1 > 0 Then
                        'if it is not first init apply cancel rules to whatever was changed
                        ' eventhoug you may be pointing at a different record.
                        If Not m_bFirstInit Then
                            ' m_RowRT is pointed back at the old row while ApplyDiscounts runs.
                            ' m_iSelected_EXRTID still holds the old room type too, so the
                            ' allocation cap uses the room count of the room type being left. The
                            ' new row is restored before ApplyRoomTypes.
                            m_RowRT = e.OldRange.r2
                            ApplyDiscounts()
                            m_RowRT = e.NewRange.r2
                            ApplyRoomTypes()
                        End If
                        ' Column 0 of grdEXRT holds the EX room type ID. A value of -1 hides the
                        ' allocation group instead of loading it.
                        m_iSelected_EXRTID = grdEXRT(e.NewRange.r2, 0)
                        If m_iSelected_EXRTID <> -1 Then
                            m_iSelected_VMRTID = Business.Expedia.GetVMRoomTypeID(m_iSelected_EXRTID)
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
                    m_iSelected_EXRTID = -1
                    m_iSelected_VMRTID = -1
                    GroupBox6.Visible = False
                    GroupBox6.Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reports whether any grdEXAlloc row holds the given EX_PlanCodeID in column 11, stopping at
    ''' the first match.
    ''' </summary>
    Private Function PlanCodeInAllocGrid(ByVal PlanCodeID As Integer) As Boolean
        Dim i As Integer = 0
        PlanCodeInAllocGrid = False
        ' The scan starts at row 0, so the header row is compared as well.
        While i < grdEXAlloc.Rows.Count
            If grdEXAlloc(i, 11) = PlanCodeID Then
                PlanCodeInAllocGrid = True
                Exit While
            End If
            i += 1
        End While
    End Function

    ''' <summary>
    ''' Removes every grdEXAlloc row whose plan code cell is empty or only spaces.
    ''' </summary>
    Private Sub RemoveBlankRows()
        Dim i As Integer
        Dim bDone As Boolean = False
        Dim bRemovedRow As Boolean
        While Not bDone
            i = 0
            bRemovedRow = False
            ' The inner pass stops after one removal, because RemoveItem shifts the later rows up.
            ' The outer loop restarts from the top until a full pass removes nothing.
            While i < grdEXAlloc.Rows.Count And Not bRemovedRow
                If grdEXAlloc(i, 2) Is Nothing OrElse Trim(grdEXAlloc(i, 2)) = "" Then
                    bRemovedRow = True
                    grdEXAlloc.RemoveItem(i)
                End If
                i += 1
            End While
            If Not bRemovedRow Then
                bDone = True
            End If
        End While
    End Sub

    ''' <summary>
    ''' Rebuilds grdEXAlloc from the plan codes of the selected season and room type. Rows start
    ''' unflagged, so nothing is pending until the user edits them.
    ''' </summary>
    Private Sub PopulateAllocations()

        Dim bTemp As Boolean
        Dim i As Integer
        Dim iRoomTypeID As Integer

        ' bFormLoaded is cleared while the grid is refilled, so handlers that check it, such as
        ' grdEXRT_BeforeRowColChange, do nothing. Its earlier value is restored at the end.
        bTemp = bFormLoaded
        bFormLoaded = False
        mdtAlloc.Clear()

        If m_iSelected_EXRTID = -1 Then
            GroupBox6.Visible = True
            GroupBox6.Enabled = False
        ElseIf m_iSelectedSeasonID > 0 Then
            iRoomTypeID = GetVMRoomTypeID(m_iSelected_EXRTID)
            ' If the season is not positive, mdtAlloc is only cleared and the grid is left as it
            ' was.
            mdtAlloc = GetPlanCodesBySeasonRT(m_iSelectedSeasonID, iRoomTypeID, DiscountType.SeasonRate)
            m_dvLU = Nothing
            m_dvLU = New DataView(mdtAlloc)
            i = 0

            grdEXAlloc.Clear(ClearFlags.Content)
            ' Header plus one spare row. Rows.Add appends after that spare row, but the data goes
            ' to rows i + 1. For example, 3 plan codes give 5 rows with data in rows 1-3, and
            ' RemoveBlankRows later drops the empty row.
            grdEXAlloc.Rows.Count = 2
            grdEXAlloc(0, 1) = m_sMsg_5_UC_ALLOW
            grdEXAlloc(0, 2) = m_sMsg_7_UC_PLAN_CD
            grdEXAlloc(0, 3) = m_sMsg_10_UC_VM_DISC_CD
            grdEXAlloc(0, 4) = m_sMsg_10_UC_WD_CONFIRM
            grdEXAlloc(0, 5) = m_sMsg_10_UC_WE_CONFIRM
            grdEXAlloc(0, 6) = m_sMsg_6_UC_WD_CXL
            grdEXAlloc(0, 7) = m_sMsg_6_UC_WE_CXL
            grdEXAlloc(0, 8) = m_sMsg_7_UC_N_ALLOC
            grdEXAlloc.Cols(8).AllowEditing = False
            grdEXAlloc.Cols(8).Visible = (False)
            bFormLoaded = False
            While i < mdtAlloc.Rows.Count
                grdEXAlloc.Rows.Add()
                If iRoomTypeID > 0 Then

                    ' A row counts as allocated only if its discount belongs to this season and
                    ' room type and has a real EX_DiscountID. Other rows get -1, unchecked and
                    ' "0", so ApplyDiscounts would add them if they are checked.
                    If CInt(mdtAlloc.Rows(i)("EX_SeasonID")) = m_iSelectedSeasonID AndAlso CInt(mdtAlloc.Rows(i)("RoomTypeID")) = iRoomTypeID AndAlso CInt(mdtAlloc.Rows(i)("EX_DiscountID")) <> -1 Then
                        grdEXAlloc(i + 1, 0) = CInt(mdtAlloc.Rows(i)("EX_DiscountID"))
                        grdEXAlloc(i + 1, 1) = True
                        grdEXAlloc(i + 1, 8) = CStr(mdtAlloc.Rows(i)("Allocated"))
                    Else
                        grdEXAlloc(i + 1, 0) = -1
                        grdEXAlloc(i + 1, 1) = False
                        grdEXAlloc(i + 1, 8) = "0"
                    End If
                Else
                    grdEXAlloc(i + 1, 0) = -1
                    grdEXAlloc(i + 1, 1) = False
                    grdEXAlloc(i + 1, 8) = "0"
                End If
                grdEXAlloc(i + 1, 2) = CStr(mdtAlloc.Rows(i)("PlanCode"))
                grdEXAlloc(i + 1, 3) = CStr(mdtAlloc.Rows(i)("DiscountCode"))
                grdEXAlloc(i + 1, 4) = CInt(mdtAlloc.Rows(i)("WD_ConfirmCodeID"))
                grdEXAlloc(i + 1, 5) = CInt(mdtAlloc.Rows(i)("WE_ConfirmCodeID"))
                grdEXAlloc(i + 1, 6) = CInt(mdtAlloc.Rows(i)("WD_CXLCodeID"))
                grdEXAlloc(i + 1, 7) = CInt(mdtAlloc.Rows(i)("WE_CXLCodeID"))
                grdEXAlloc(i + 1, 9) = False
                grdEXAlloc(i + 1, 10) = CBool(mdtAlloc.Rows(i)("ParticipationReq"))
                grdEXAlloc(i + 1, 11) = CInt(mdtAlloc.Rows(i)("EX_PlanCodeID"))
                i = i + 1
            End While
            ' Sorting happens before the blank-row removal, and RemoveBlankRows finds the empty
            ' row wherever the sort placed it.
            grdEXAlloc.Sort(SortFlags.Ascending, 2) 'Sort by PlanCode ASC
            GroupBox6.Enabled = True
            grdEXAlloc.Visible = True
            grdEXAlloc.Enabled = True

            RemoveBlankRows()
        End If

        bFormLoaded = bTemp
    End Sub

End Class
