' Keeps a season's plan code allocations and discount assignments for each room type in step
' between the grdILAlloc grid and the discount tables. When the user moves to another grdILRT row,
' ApplyDiscounts and ApplyRoomTypes save pending edits for the room type being left, and
' PopulateAllocations then reloads grdILAlloc for the new one. grdILAlloc_AfterEdit checks
' allocation edits and flags the row dirty in column 9. Depending on the license, it also adds or
' removes yield seasonal discounts at once. ApplyDiscounts later acts only on flagged rows, queues
' commands in m_aCmdList and persists the changed tables. Both grid handlers check bFormLoaded, so
' code that fills the grid switches it off while it runs.
Option Compare Text
Option Explicit On

Imports System.Xml.XPath
Imports C1.Win.C1TrueDBGrid
Imports IdParserDll
Imports BelroVan.Business.DateUtils
Imports System.Data.SqlClient
Imports BelroVan.Business.Globals
Imports System.Web.HttpUtility
Imports BelroVan.Business
Imports BelroVan.Business.FinancialBiz
Imports BelroVan.Business.InnLink
Imports BelroVan.Business.MemberBiz
Imports BelroVan.Business.VMServices
Imports BelroVan.Business.WebBiz

Partial Public Class frm_ILSetIntAcc
    Inherits System.Windows.Forms.Form

    '   ===== SEASONAL DISCOUNTS =====

    Private Sub ApplyDiscounts()
        ' Writes back each grdILAlloc row whose column 9 dirty flag is set. Column 0 holds the
        ' row's IL_DiscountID (-1 when none) and column 1 the allow check. Column 2 holds the plan
        ' code, columns 4 to 7 the weekday and weekend confirm and cancel codes, column 8 the
        ' allocation and column 11 the IL_PlanCodeID. Each of the two tables is persisted only if
        ' something in it changed.
        Dim dtl As New DataTable
        Dim dta As New DataTable
        Dim index As Integer
        Dim drv As DataRowView
        Dim drnew As DataRow
        Dim bAdded, bRecalcNotice As Boolean
        Dim selectedVMRT As Integer
        Dim strKey As String
        Dim dv, dvtemp As DataView
        Dim iPlanCodeID As Integer

        ' Nothing is saved until a room type (0 or above) and a season have both been selected.
        If m_iSelected_ILRTID >= 0 AndAlso m_iSelectedSeasonID > 0 Then
            selectedVMRT = GetVMRoomTypeID(m_iSelected_ILRTID)
            m_iSelected_VMRTID = selectedVMRT

            ' dta (flag 0) is searched by IL_DiscountID and receives new rows; dtl (flag 1) is
            ' searched by PlanCodeID and IL_SeasonID and only has its codes rewritten.
            dta = GetDiscount(m_iSelectedSeasonID, selectedVMRT, 0)
            dtl = GetDiscount(m_iSelectedSeasonID, selectedVMRT, 1)

            ' Row 0 is the header row, so data starts at 1.
            index = 1

            bAdded = False
            bRecalcNotice = False

            While index < grdILAlloc.Rows.Count
                ' Only rows edited since the last save whose column 0 is numeric are handled.
                If CType(grdILAlloc(index, 9), Boolean) AndAlso IsNumeric(grdILAlloc(index, 0)) Then
                    dv = New DataView(dta, "IL_DiscountID=" & grdILAlloc(index, 0), "IL_DiscountID", DataViewRowState.CurrentRows)
                    dvtemp = New DataView(dtl)
                    ' A real IL_DiscountID means the row was assigned when loaded; -1 means it was
                    ' not.
                    If grdILAlloc(index, 0) <> -1 Then
                        If grdILAlloc(index, 1) = False Then ' turned off
                            'delete calendar entries for unassigned discounts or release calendar entries

                            For Each drv In dv
                                ' The key joins the season start and end dates formatted MM/dd/yy,
                                ' the VM room type ID and the plan code, separated by '~'.
                                strKey = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & selectedVMRT & "~" & grdILAlloc(index, 2)
                                ' Items are inserted at index 0, so m_aCmdList holds the newest
                                ' command first; the code 3 entry is queued only when
                                ' UpdateCRSStatus allows the plan code.
                                If UpdateCRSStatus(grdILAlloc(index, 2)) Then
                                    m_aCmdList.Insert(0, New ComboArray(strKey, 3))
                                End If
                                '4/26/2010 Defect Log ID: 2834 - Allow the unassigning of discounts!

                                '5/24/2006 added for unassignment
                                drv.BeginEdit()
                                drv.Delete()
                                drv.EndEdit()
                            Next
                        Else
                            strKey = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & selectedVMRT & "~" & grdILAlloc(index, 2)
                            'update calendar entries
                            If UpdateCRSStatus(grdILAlloc(index, 2)) Then
                                m_aCmdList.Insert(0, New ComboArray(strKey, 3))
                            End If
                            ' Code 4 is queued for every kept assignment after any code 3, so it
                            ' ends up ahead of it in the list.
                            m_aCmdList.Insert(0, New ComboArray(strKey, 4))

                            ' m_RowRT still points at the grdILRT row being left, because the
                            ' row-change handler updates it only after this call. The allocation
                            ' is capped at that room type's room count, e.g. 12 allocated against
                            ' 10 rooms is cut to 10.
                            If m_RowRT > 0 Then ' RT SELECTED
                                If CType(grdILAlloc(index, 8), Integer) > CType(grdILRT(m_RowRT, 2), Integer) Then
                                    grdILAlloc(index, 8) = CType(grdILRT(m_RowRT, 2), Integer)
                                End If
                            Else
                                ' With no grid row selected, the cap comes from TotalNumberRooms
                                ' in mdtILRT for the selected room type.
                                Dim dvNumRoom As New DataView(mdtILRT, "IL_RoomTypeID=" & m_iSelected_ILRTID, "IL_RoomTypeID", DataViewRowState.CurrentRows)
                                For Each dtwNumRoom As DataRowView In dvNumRoom
                                    If CType(grdILAlloc(index, 8), Integer) > CType(dtwNumRoom.Item("TotalNumberRooms"), Integer) Then
                                        grdILAlloc(index, 8) = CType(dtwNumRoom.Item("TotalNumberRooms"), Integer)
                                    End If
                                Next
                            End If
                            ' The assignment rows found by IL_DiscountID take the grid's codes and
                            ' the capped allocation.
                            For Each drv In dv
                                drv.BeginEdit()
                                drv("WD_ConfirmCodeID") = CType(grdILAlloc(index, 4), Integer)
                                drv("WE_ConfirmCodeID") = CType(grdILAlloc(index, 5), Integer)
                                drv("WD_CXLCodeID") = CType(grdILAlloc(index, 6), Integer)
                                drv("WE_CXLCodeID") = CType(grdILAlloc(index, 7), Integer)
                                drv("Allocated") = CType(grdILAlloc(index, 8), Integer)
                                drv.EndEdit()
                            Next

                            ' Rows in dtl for the same plan code and season take the new confirm
                            ' and cancel codes; any match sets bRecalcNotice so dtl gets saved.
                            iPlanCodeID = GetILPlanCodeID(grdILAlloc(index, 2))
                            dvtemp.RowFilter = "PlanCodeID" & "=" & iPlanCodeID & " AND " & "IL_SeasonID" & " = " & m_iSelectedSeasonID
                            dvtemp.RowStateFilter = DataViewRowState.CurrentRows
                            For Each drv In dvtemp
                                drv.BeginEdit()
                                drv("WD_ConfirmCodeID") = CType(grdILAlloc(index, 4), Integer)
                                drv("WE_ConfirmCodeID") = CType(grdILAlloc(index, 5), Integer)
                                drv("WD_CXLCodeID") = CType(grdILAlloc(index, 6), Integer)
                                drv("WE_CXLCodeID") = CType(grdILAlloc(index, 7), Integer)
                                drv.EndEdit()
                                bRecalcNotice = True
                            Next

                        End If
                        ' The row is reset to -1 and clean whether its assignment was removed or
                        ' updated.
                        grdILAlloc(index, 0) = -1
                        grdILAlloc(index, 9) = False
                        bAdded = True
                    ElseIf CType(grdILAlloc(index, 0), Integer) = -1 Then
                        If CType(grdILAlloc(index, 1), Boolean) Then
                            strKey = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & selectedVMRT & "~" & grdILAlloc(index, 2)
                            If UpdateCRSStatus(grdILAlloc(index, 2)) Then
                                m_aCmdList.Insert(0, New ComboArray(strKey, 3))
                            End If
                            m_aCmdList.Insert(0, New ComboArray(strKey, 4))
                            bAdded = True
                            drnew = dta.NewRow

                            drnew("IL_SeasonID") = m_iSelectedSeasonID 'plugged in right value!
                            drnew("RoomTypeID") = selectedVMRT
                            drnew("PlanCodeID") = CType(grdILAlloc(index, 11), Integer)
                            drnew("WD_ConfirmCodeID") = CType(grdILAlloc(index, 4), Integer)
                            drnew("WE_ConfirmCodeID") = CType(grdILAlloc(index, 5), Integer)
                            drnew("WD_CXLCodeID") = CType(grdILAlloc(index, 6), Integer)
                            drnew("WE_CXLCodeID") = CType(grdILAlloc(index, 7), Integer)
                            drnew("Allocated") = CType(grdILAlloc(index, 8), Integer)
                            dta.Rows.Add(drnew)
                            bRecalcNotice = True
                        End If
                        ' This code sync runs for every dirty unassigned row, checked or not.
                        iPlanCodeID = GetILPlanCodeID(grdILAlloc(index, 2))
                        dvtemp.RowFilter = "PlanCodeID" & "=" & iPlanCodeID & " AND " & "IL_SeasonID" & " = " & m_iSelectedSeasonID
                        dvtemp.RowStateFilter = DataViewRowState.CurrentRows
                        For Each drv In dvtemp
                            drv.BeginEdit()
                            drv("WD_ConfirmCodeID") = CType(grdILAlloc(index, 4), Integer)
                            drv("WE_ConfirmCodeID") = CType(grdILAlloc(index, 5), Integer)
                            drv("WD_CXLCodeID") = CType(grdILAlloc(index, 6), Integer)
                            drv("WE_CXLCodeID") = CType(grdILAlloc(index, 7), Integer)
                            drv.EndEdit()
                            bRecalcNotice = True
                        Next
                        grdILAlloc(index, 0) = 0
                        grdILAlloc(index, 9) = False
                        bAdded = True
                    End If
                End If
                ' The dirty flag is cleared for every row visited, handled or not.
                grdILAlloc(index, 9) = False
                index = index + 1
            End While
            ' UpdateTable persists the changes, and AcceptChanges then clears the rows' pending
            ' state.
            If bAdded Then
                UpdateTable(dta)
                dta.AcceptChanges()
            End If
            If bRecalcNotice Then
                UpdateTable(dtl)
                dtl.AcceptChanges()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs before the grdILRT selection moves. It first saves pending allocation and room type
    ''' edits for the room type being left, then loads grdILAlloc for the new one. r2 is the target
    ''' row; moving onto header row 0 only updates m_RowRT.
    ''' </summary>
    Private Sub grdILRT_BeforeRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdILRT.BeforeRowColChange

        If bFormLoaded Then
            ' Resetting m_LastAllocRowChanged makes the next allocation edit count as a first edit
            ' in grdILAlloc_AfterEdit.
            m_LastAllocRowChanged = -1
            If e.NewRange.r2 > 0 Then
                If e.OldRange.r2 <> e.NewRange.r2 Then
                    If mdtILRT.Rows.Count > 0 AndAlso grdILRT.Rows.Count > 1 Then
                        If e.NewRange.r1 > 0 And e.NewRange.r1 > 0 Then
                            ' Saving is skipped while m_bFirstInit is set.
                            If Not m_bFirstInit Then
                                ApplyDiscounts()
                                ApplyRoomTypes()
                            End If
                            ' Column 0 of grdILRT holds the IL room type ID; -1 hides and disables
                            ' the allocation group.
                            m_iSelected_ILRTID = CType(grdILRT.Item(e.NewRange.r2, 0), Integer)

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
                        ' With no room type data, both selections are cleared and the allocation
                        ' group is hidden.
                        m_iSelected_ILRTID = -1
                        m_iSelected_VMRTID = -1
                        GroupBox6.Visible = False
                        GroupBox6.Enabled = False
                    End If
                End If
            End If
            ' Updated last so that ApplyDiscounts above still caps allocations against the old
            ' row.
            m_RowRT = e.NewRange.r2
        End If

    End Sub

    ''' <summary>
    ''' Scans every grdILAlloc row, header included, and returns True at the first whose column 11
    ''' equals PlanCodeID. It returns False when none matches or the grid is empty.
    ''' </summary>
    Private Function PlanCodeInAllocGrid(ByVal PlanCodeID As Integer) As Boolean
        Dim index As Integer

        index = 0
        PlanCodeInAllocGrid = False
        While index < grdILAlloc.Rows.Count
            If grdILAlloc.Item(index, 11) = PlanCodeID Then
                PlanCodeInAllocGrid = True
                Exit While
            End If
            index = index + 1
        End While

    End Function

    ''' <summary>
    ''' Deletes each grdILAlloc row whose plan code cell (column 2) is empty or whitespace. After
    ''' each removal the scan restarts at row 0 because later rows shift up. It ends after a full
    ''' pass finds none, so n blank rows cost n+1 passes.
    ''' </summary>
    Private Sub RemoveBlankRows()
        Dim iCount As Integer

        Dim bdone As Boolean = False

        While Not bdone
            iCount = 0
            Dim bFoundit As Boolean = False
            While iCount < grdILAlloc.Rows.Count And Not bFoundit
                If grdILAlloc.Item(iCount, 2) Is Nothing OrElse Trim(CType(grdILAlloc.Item(iCount, 2), String)) = "" Then
                    bFoundit = True
                    grdILAlloc.RemoveItem(iCount)
                End If
                iCount = iCount + 1
            End While
            If Not bFoundit Then bdone = True
        End While

    End Sub

    ''' <summary>
    ''' Reloads grdILAlloc from GetPlanCodesBySeasonRT for the selected season and room type. A plan
    ''' code shows as assigned only when its record matches both the season and the VM room type and
    ''' has an IL_DiscountID other than -1. Otherwise the row shows -1, unchecked, with an
    ''' allocation of 0.
    ''' </summary>
    Private Sub PopulateAllocations()
        Dim iCount, iVMRToomTypeID As Integer
        Dim blast As Boolean

        ' bFormLoaded is off while the grid is filled, so grdILAlloc_AfterEdit ignores these
        ' writes; it is restored at the end.
        blast = bFormLoaded
        bFormLoaded = False

        mdtAlloc.Clear()

        ' With no room type the group stays visible but disabled, and the grid keeps its old rows.
        If m_iSelected_ILRTID = -1 Then
            GroupBox6.Visible = True
            GroupBox6.Enabled = False
        Else
            If m_iSelectedSeasonID > 0 Then
                iVMRToomTypeID = GetVMRoomTypeID(m_iSelected_ILRTID)
                mdtAlloc = GetPlanCodesBySeasonRT(m_iSelectedSeasonID, iVMRToomTypeID, 0)
                ' m_dvLU is rebuilt over the new table so AfterEdit looks up discount codes in the
                ' current plan code set.
                m_dvLU = Nothing
                m_dvLU = New DataView(mdtAlloc)

                iCount = 0
                grdILAlloc.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                ' Two rows leave the header plus one spare, and each record is written to row
                ' iCount + 1 after its Rows.Add. With 3 records, rows 1 to 3 hold data and row 4
                ' stays empty for RemoveBlankRows to drop after the sort.
                grdILAlloc.Rows.Count = 2

                'Internationalization
                grdILAlloc(0, 1) = m_sMsg_5_UC_ALLOW
                grdILAlloc(0, 2) = m_sMsg_7_UC_PLAN_CD
                grdILAlloc(0, 3) = m_sMsg_10_UC_VM_DISC_CD
                grdILAlloc(0, 4) = m_sMsg_10_UC_WD_CONFIRM
                grdILAlloc(0, 5) = m_sMsg_10_UC_WE_CONFIRM
                grdILAlloc(0, 6) = m_sMsg_6_UC_WD_CXL
                grdILAlloc(0, 7) = m_sMsg_6_UC_WE_CXL
                grdILAlloc(0, 8) = m_sMsg_7_UC_N_ALLOC
                ' The allocation column is made read-only and hidden.
                CType(grdILAlloc.Cols(8), C1.Win.C1FlexGrid.Column).AllowEditing = False
                CType(grdILAlloc.Cols(8), C1.Win.C1FlexGrid.Column).Visible = False
                bFormLoaded = False

                While iCount < mdtAlloc.Rows.Count
                    grdILAlloc.Rows.Add()

                    If iVMRToomTypeID > 0 Then

                        If CType(mdtAlloc.Rows(iCount).Item("IL_SeasonID"), Integer) = m_iSelectedSeasonID AndAlso _
                      CType(mdtAlloc.Rows(iCount).Item("RoomTypeID"), Integer) = iVMRToomTypeID AndAlso _
                        CType(mdtAlloc.Rows(iCount).Item("IL_DiscountID"), Integer) <> -1 Then
                            grdILAlloc.Item(iCount + 1, 0) = CType(mdtAlloc.Rows(iCount).Item("IL_DiscountID"), Integer)
                            grdILAlloc.Item(iCount + 1, 1) = True
                            grdILAlloc.Item(iCount + 1, 8) = CType(mdtAlloc.Rows(iCount).Item("Allocated"), String)
                        Else
                            grdILAlloc.Item(iCount + 1, 0) = -1
                            grdILAlloc.Item(iCount + 1, 1) = False
                            grdILAlloc.Item(iCount + 1, 8) = "0"
                        End If
                    Else

                        grdILAlloc.Item(iCount + 1, 0) = -1
                        grdILAlloc.Item(iCount + 1, 1) = False
                        grdILAlloc.Item(iCount + 1, 8) = "0"
                    End If
                    grdILAlloc.Item(iCount + 1, 2) = CType(mdtAlloc.Rows(iCount).Item("PlanCode"), String)
                    grdILAlloc.Item(iCount + 1, 3) = CType(mdtAlloc.Rows(iCount).Item("DiscountCode"), String)
                    grdILAlloc.Item(iCount + 1, 4) = CType(mdtAlloc.Rows(iCount).Item("WD_ConfirmCodeID"), Integer)
                    grdILAlloc.Item(iCount + 1, 5) = CType(mdtAlloc.Rows(iCount).Item("WE_ConfirmCodeID"), Integer)
                    grdILAlloc.Item(iCount + 1, 6) = CType(mdtAlloc.Rows(iCount).Item("WD_CXLCodeID"), Integer)
                    grdILAlloc.Item(iCount + 1, 7) = CType(mdtAlloc.Rows(iCount).Item("WE_CXLCodeID"), Integer)
                    grdILAlloc.Item(iCount + 1, 9) = False
                    ' Column 9 starts clean so ApplyDiscounts skips unedited rows; column 10
                    ' carries ParticipationReq.
                    grdILAlloc.Item(iCount + 1, 10) = CType(mdtAlloc.Rows(iCount).Item("ParticipationReq"), Boolean)
                    grdILAlloc.Item(iCount + 1, 11) = CType(mdtAlloc.Rows(iCount).Item("IL_PlanCodeID"), Integer)
                    iCount = iCount + 1
                End While

                ' Sorting by plan code happens before the empty spare row is removed.
                grdILAlloc.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 2)

                GroupBox6.Enabled = True
                grdILAlloc.Visible = True
                grdILAlloc.Enabled = True
                RemoveBlankRows()
            End If
        End If
        bFormLoaded = blast

    End Sub

    ''' <summary>
    ''' Runs after a grdILAlloc cell edit. An allocation edit (column 8) is undone from mdtAlloc
    ''' when UpdateCRSStatus refuses the plan code, or when a checked row is set to 0 or less.
    ''' Otherwise the yield seasonal discount is synchronised and the row flagged dirty for
    ''' ApplyDiscounts.
    ''' </summary>
    Private Sub grdILAlloc_AfterEdit(sender As System.Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILAlloc.AfterEdit

        If bFormLoaded Then
            If e.Col = 8 Then
                If Not UpdateCRSStatus(grdILAlloc.Item(e.Row, 2)) Then
                    MsgBox(m_sMsg_49_N_Allocated_may_not_be_changed_for_this, MsgBoxStyle.OkOnly)
                    e.Cancel = True
                    ' Select finds the mdtAlloc rows for this IL_PlanCodeID, and the first one
                    ' supplies the stored allocation.
                    grdILAlloc.Item(e.Row, 8) = CType(mdtAlloc.Select("IL_PlanCodeID=" & CType(grdILAlloc.Item(e.Row, 11), Integer))(0).Item("Allocated"), String)
                    Exit Sub
                Else
                    If CType(grdILAlloc.Item(e.Row, 8), Integer) <= 0 AndAlso CType(grdILAlloc.Item(e.Row, 1), Boolean) Then
                        MsgBox(m_sMsg_58_Cannot_set_to_Zero_Please_uncheck_thi, MsgBoxStyle.OkOnly)
                        e.Cancel = True
                        grdILAlloc.Item(e.Row, 8) = CType(mdtAlloc.Select("IL_PlanCodeID=" & CType(grdILAlloc.Item(e.Row, 11), Integer))(0).Item("Allocated"), String)
                        Exit Sub
                    End If
                End If
            End If
            ' The yield sync follows column 1's current state, whichever column was edited.
            If Not CType(grdILAlloc.Item(e.Row, 1), Boolean) Then
                ' Deletion runs when the license lacks CRInnLink, or when it has it and the
                ' previous edit was on this same row. The inner test is False only when
                ' m_LastAllocRowChanged equals e.Row.
                If Not Globals.LicenseKey.CRInnLink OrElse Not (m_LastAllocRowChanged = -1 Or Not m_LastAllocRowChanged = e.Row) Then
                    If m_iSelectedVMSeasonID > 0 AndAlso m_iSelected_VMRTID > 0 Then
                        m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                        ' The discount code from column 3 is matched by text, and the first
                        ' matching row's DiscountCodeID is used.
                        m_dvLU.RowFilter = "DiscountCode='" & Trim(grdILAlloc.Item(e.Row, 3)) & "'"
                        If m_dvLU.Count > 0 Then
                            m_drv = m_dvLU.Item(0)
                            DeleteYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, CInt(m_drv("DiscountCodeID")))
                        End If
                    End If
                End If
            Else
                ' Adding is done only when the license lacks CRInnLink.
                If Not Globals.LicenseKey.CRInnLink Then
                    If m_iSelectedVMSeasonID > 0 AndAlso m_iSelected_VMRTID > 0 Then
                        m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                        m_dvLU.RowFilter = "DiscountCode='" & Trim(grdILAlloc.Item(e.Row, 3)) & "'"
                        If m_dvLU.Count > 0 Then
                            m_drv = m_dvLU.Item(0)
                            AddYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, CInt(m_drv("DiscountCodeID")))
                        End If
                    End If
                End If
            End If
            m_LastAllocRowChanged = e.Row
            ' Column 9 marks the row for ApplyDiscounts.
            grdILAlloc.Item(e.Row, 9) = True
            If e.Col = 1 Then
                ' Checking a row fills the allocation from column 2 of the current grdILRT row if
                ' that cell is numeric, e.g. 8 rooms gives an allocation of 8.
                If CType(grdILAlloc.Item(e.Row, 1), Boolean) AndAlso IsNumeric(grdILRT.Item(grdILRT.Row, 2)) Then
                    grdILAlloc.Item(e.Row, 8) = CType(grdILRT.Item(grdILRT.Row, 2), Integer)
                End If
            End If
        End If
    End Sub
#Region "Form Codegen"
    ''' <summary>
    ''' sbSaveData runs before MyBase.OnClosed, so handlers of the Closed event run after the save.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        ' Unsaved data is written whenever a loaded form closes.
        sbSaveData()
        MyBase.OnClosed(e)
    End Sub
#End Region
End Class
