Option Compare Text
Imports BelroVan.Business

Partial Public Class frm_IPSetIntAcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the grdILAlloc edits for the selected interface room type and season into the
    ''' discount and path tables, and queues CRS commands in m_aCmdList. Only rows with column 9
    ''' True and a number in column 0 are handled; nothing is saved when no row is.
    ''' </summary>
    Private Sub ApplyDiscounts()
        Dim dtDiscount As New DataTable
        Dim dtADS As New DataTable
        Dim dtADSP As New DataTable
        Dim x As Integer
        Dim drv As DataRowView 'variable to hold rowview from view
        Dim drvNew As DataRow 'variable to hold the new row for DataTable (dtDiscount) 
        Dim bSave As Boolean = False
        Dim bSaveP As Boolean = False
        Dim iPrevRT As Integer
        Dim sCriteria As String
        Dim dv As DataView 'variable to hold DataView
        Dim dvP As DataView 'variable to hold DataView
        Dim drv1 As DataRowView 'variable to hold rowview from view
        Dim iPlanCodeID As Integer

        'only go if an interface room type is selected
        If m_iSelected_IPRTID > 0 And m_iSelectedSeasonID > 0 Then

            'get current VM Room Type ID
            iPrevRT = BelroVan.Business.InnPoints.GetVMRoomTypeID(m_iSelected_IPRTID)

            'set lt.-Variable to be used for triggering validation whether or not
            'to call UpdateIPAllocations() 
            m_iSelected_VMRTID = iPrevRT

            'get both complete discount datatable for new record and paths insert
            dtDiscount = BelroVan.Business.InnPoints.GetDiscount(m_iSelectedSeasonID, iPrevRT, 0)
            ' Flag 1 reads the path records, of which only the confirmation and cancellation codes
            ' are later changed.
            dtADSP = BelroVan.Business.InnPoints.GetDiscount(m_iSelectedSeasonID, iPrevRT, 1)

            x = 1
            'start with Row == 1 because first row is the column header
            'loop through grid and test whether or not to write a discount record
            'check for new row
            Do While x < grdILAlloc.Rows.Count

                'if the row was changed and a Discount ID has been selected
                If CBool(grdILAlloc.Item(x, 9)) AndAlso
                    IsNumeric(CStr(grdILAlloc.Item(x, 0))) = True Then

                    'determine whether update or insert
                    dv = New DataView(dtDiscount, "IP_DiscountID=" & CStr(grdILAlloc.Item(x, 0)), "IP_DiscountID", DataViewRowState.CurrentRows)
                    dvP = New DataView(dtADSP)

                    ' -1 in column 0 means the plan code has no discount record yet for this
                    ' season and room type.
                    If CInt(grdILAlloc.Item(x, 0)) <> -1 Then 'update existing row

                        If CBool(grdILAlloc.Item(x, 1)) = False Then
                            'delete scenario

                            For Each drv In dv

                                'Description
                                '	"IP_SeasonID=" + CAST(@IP_SeasonID as varchar(15)) +"~" +
                                '	"FromDate="+ @FromDate +"~" +
                                '	"ToDate="+ @ToDate +"~" +
                                '	"IP_RoomTypeID="+ CAST(@IP_RoomTypeID as varchar(15)) +"~" +
                                '	"IP_DiscountID="+ CAST(@IP_DiscountID as varchar(15))
                                sCriteria = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & _
                                            Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & _
                                            iPrevRT & "~" & _
                                            CStr(grdILAlloc.Item(x, 2))

                                'add API
                                If BelroVan.Business.InnPoints.UpdateCRSStatus(grdILAlloc.Item(x, 2)) Then
                                    ' sCriteria holds four tilde-separated fields: season start
                                    ' and end as MM/dd/yy, VM room type ID and plan code. Each
                                    ' command is inserted at index 0, so m_aCmdList ends up newest
                                    ' first. A removed plan code queues only command 3, and only
                                    ' when UpdateCRSStatus returns True.
                                    m_aCmdList.Insert(0, New ComboArray(sCriteria, 3))
                                End If

                                'mark deleted in dtDiscount
                                drv.BeginEdit()
                                ' The row is only marked Deleted and stays in dtDiscount until
                                ' AcceptChanges, so UpdateTable can send the delete.
                                drv.Delete()
                                drv.EndEdit()
                            Next

                        Else 'Update

                            'Description
                            '	"IP_SeasonID=" + CAST(@IP_SeasonID as varchar(15)) +"~" +
                            '	"FromDate="+ @FromDate +"~" +
                            '	"ToDate="+ @ToDate +"~" +
                            '	"IP_RoomTypeID="+ CAST(@IP_RoomTypeID as varchar(15)) +"~" +
                            '	"IP_DiscountID="+ CAST(@IP_DiscountID as varchar(15))
                            sCriteria = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & _
                                        Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & _
                                        iPrevRT & "~" & _
                                        CStr(grdILAlloc.Item(x, 2))
                            'add API
                            If BelroVan.Business.InnPoints.UpdateCRSStatus(grdILAlloc.Item(x, 2)) Then
                                ' After the next insert, the inventory command 4 of this row sits
                                ' ahead of its status command 3, and later grid rows come before
                                ' earlier ones.
                                m_aCmdList.Insert(0, New ComboArray(sCriteria, 3))
                            End If

                            'add API update command
                            m_aCmdList.Insert(0, New ComboArray(sCriteria, 4)) 'update inventory

                            ' Allocated is capped at the room count. This is column 2 of row
                            ' m_RowRT in grdILRT, or TotalNumberRooms of the selected interface
                            ' room type when m_RowRT is 0 or less. Example: 12 allocated against
                            ' 10 rooms is stored as 10.
                            If m_RowRT > 0 Then
                                If CInt(grdILAlloc.Item(x, 8)) > CInt(grdILRT.Item(m_RowRT, 2)) Then
                                    grdILAlloc.Item(x, 8) = CInt(grdILRT.Item(m_RowRT, 2))
                                End If
                            Else
                                Dim dv1 As DataView = New DataView(mdtIPRT, "IP_RoomTypeID=" & m_iSelected_IPRTID, "IP_RoomTypeID", DataViewRowState.CurrentRows)

                                For Each drv1 In dv1
                                    If CInt(grdILAlloc.Item(x, 8)) > CInt(drv1("TotalNumberRooms")) Then
                                        grdILAlloc.Item(x, 8) = CInt(drv1("TotalNumberRooms"))
                                    End If
                                Next drv1

                            End If

                            'copy all fields from grid to table (interface table) records
                            For Each drv In dv
                                drv.BeginEdit()
                                drv("WD_ConfirmCodeID") = CInt(grdILAlloc.Item(x, 4))
                                drv("WE_ConfirmCodeID") = CInt(grdILAlloc.Item(x, 5))
                                drv("WD_CXLCodeID") = CInt(grdILAlloc.Item(x, 6))
                                drv("WE_CXLCodeID") = CInt(grdILAlloc.Item(x, 7))
                                drv("Allocated") = CInt(grdILAlloc.Item(x, 8))
                                drv.EndEdit()
                            Next drv

                            iPlanCodeID = 0
                            iPlanCodeID = BelroVan.Business.InnPoints.GetIPPlanCodeID(grdILAlloc.Item(x, 2))

                            ' Path rows of this plan code and season receive only the confirmation
                            ' and cancellation codes, never Allocated.
                            dvP.RowFilter = "PlanCodeID=" & iPlanCodeID & " AND IP_SeasonID = " & m_iSelectedSeasonID
                            dvP.RowStateFilter = DataViewRowState.CurrentRows

                            For Each drv In dvP
                                drv.BeginEdit()
                                drv("WD_ConfirmCodeID") = CInt(grdILAlloc.Item(x, 4))
                                drv("WE_ConfirmCodeID") = CInt(grdILAlloc.Item(x, 5))
                                drv("WD_CXLCodeID") = CInt(grdILAlloc.Item(x, 6))
                                drv("WE_CXLCodeID") = CInt(grdILAlloc.Item(x, 7))
                                drv.EndEdit()
                                bSaveP = True
                            Next drv
                        End If 'save or delete

                        'reset grid row
                        grdILAlloc.Item(x, 0) = -1
                        grdILAlloc.Item(x, 9) = False
                        bSave = True

                    ElseIf CInt(grdILAlloc.Item(x, 0)) = -1 Then 'insert new

                        ' Only a checked row gets a discount row and queued commands.
                        If CBool(grdILAlloc.Item(x, 1)) = True Then

                            'Description
                            '	"IP_SeasonID=" + CAST(@IP_SeasonID as varchar(15)) +"~" +
                            '	"FromDate="+ @FromDate +"~" +
                            '	"ToDate="+ @ToDate +"~" +
                            '	"IP_RoomTypeID="+ CAST(@IP_RoomTypeID as varchar(15)) +"~" +
                            '	"IP_DiscountID="+ CAST(@IP_DiscountID as varchar(15))
                            sCriteria = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & _
                                        Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & _
                                        iPrevRT & "~" & _
                                        CStr(grdILAlloc.Item(x, 2))
                            'add API
                            If BelroVan.Business.InnPoints.UpdateCRSStatus(grdILAlloc.Item(x, 2)) Then
                                m_aCmdList.Insert(0, New ComboArray(sCriteria, 3))
                            End If
                            'add API update command
                            m_aCmdList.Insert(0, New ComboArray(sCriteria, 4)) 'update inventory

                            bSave = True
                            drvNew = dtDiscount.NewRow
                            drvNew("IP_SeasonID") = m_iSelectedSeasonID
                            drvNew("RoomTypeID") = iPrevRT
                            drvNew("PlanCodeID") = CInt(grdILAlloc.Item(x, 11))
                            drvNew("WD_ConfirmCodeID") = CInt(grdILAlloc.Item(x, 4))
                            drvNew("WE_ConfirmCodeID") = CInt(grdILAlloc.Item(x, 5))
                            drvNew("WD_CXLCodeID") = CInt(grdILAlloc.Item(x, 6))
                            drvNew("WE_CXLCodeID") = CInt(grdILAlloc.Item(x, 7))
                            drvNew("Allocated") = CInt(grdILAlloc.Item(x, 8))
                            dtDiscount.Rows.Add(drvNew)
                        End If

                        'take to DB
                        iPlanCodeID = BelroVan.Business.InnPoints.GetIPPlanCodeID(grdILAlloc.Item(x, 2))

                        ' This runs whether or not the row is checked, so an unchecked new row
                        ' still copies its codes to the path rows, though no discount row is
                        ' added.
                        dvP.RowFilter = "PlanCodeID=" & iPlanCodeID & " AND IP_SeasonID = " & m_iSelectedSeasonID
                        dvP.RowStateFilter = DataViewRowState.CurrentRows

                        For Each drv In dvP
                            drv.BeginEdit()
                            drv("WD_ConfirmCodeID") = CInt(grdILAlloc.Item(x, 4))
                            drv("WE_ConfirmCodeID") = CInt(grdILAlloc.Item(x, 5))
                            drv("WD_CXLCodeID") = CInt(grdILAlloc.Item(x, 6))
                            drv("WE_CXLCodeID") = CInt(grdILAlloc.Item(x, 7))
                            drv.EndEdit()
                            bSaveP = True
                        Next drv

                        grdILAlloc.Item(x, 0) = 0
                        grdILAlloc.Item(x, 9) = False
                        bSave = True

                    End If

                End If

                'check for new row
                grdILAlloc.Item(x, 9) = False 'reset updated-flag
                x += 1
            Loop
            If bSave Then
                ' UpdateTable relies on the Added, Modified and Deleted row states. AcceptChanges
                ' resets them and drops deleted rows, so calling it first would leave nothing to
                ' send.
                BelroVan.Business.InnPoints.UpdateTable(dtDiscount)
                'Reconciles changes between the data in your DataTable and that in the data source once the update is complete
                dtDiscount.AcceptChanges()
            End If

            If bSaveP Then
                BelroVan.Business.InnPoints.UpdateTable(dtADSP)
                'Reconciles changes between the data in your DataTable and that in the data source once the update is complete
                dtADSP.AcceptChanges()
            End If

        End If

    End Sub

    Private Sub grdILRT_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdILRT.BeforeRowColChange

        If bFormLoaded Then 'need the check if a layout changed event is occuring on a form load--- don't run anything!

            ' ApplyDiscounts reads m_RowRT for its allocation cap, so when it runs from this event
            ' m_RowRT is set to the row being left for that call.
            m_RowRT = e.NewRange.r2

            'reset last alloc variable
            m_LastAllocRowChanged = -1
            ' first skip if current interface room type is selected again
            ' This can happen when the user clicks in the textbox of a selected interface room type.
            If e.NewRange.r2 > 0 Then
                ' Reselecting the same row does nothing, so no save or reload happens.
                If Not e.OldRange.r2 = e.NewRange.r2 Then
                    If mdtIPRT.Rows.Count > 0 AndAlso grdILRT.Rows.Count > 1 Then
                        If e.NewRange.r1 > 0 And e.NewRange.r1 > 0 Then
                            ' Testing if interface room type is selected

                            'Save selected room types from previous selection
                            If Not m_bFirstInit Then
                                ' Saves the edits of the interface room type being left. It must
                                ' run before m_iSelected_IPRTID is overwritten below and before
                                ' PopulateAllocations clears and refills grdILAlloc. Otherwise
                                ' those edits are lost or written under the new room type.
                                m_RowRT = e.OldRange.r2
                                ApplyDiscounts()
                                m_RowRT = e.NewRange.r2
                                'applying room types after discount copy is just copying numbers from rt inclusions list into allocated
                                ApplyRoomTypes()
                            End If

                            m_iSelected_IPRTID = grdILRT.Item(e.NewRange.r2, 0)
                            ' -1 in column 0 of grdILRT hides and disables the allocation panel
                            ' instead of loading it.
                            If m_iSelected_IPRTID <> -1 Then
                                m_iSelected_VMRTID = BelroVan.Business.InnPoints.GetVMRoomTypeID(m_iSelected_IPRTID)
                                PopulateAllocations()
                                Me.GroupBox6.Visible = True
                                Me.GroupBox6.Enabled = True
                            Else
                                m_iSelected_VMRTID = -1
                                Me.GroupBox6.Visible = False
                                Me.GroupBox6.Enabled = False
                            End If
                        End If
                    Else
                        ' lose all values when interface room type heading is selected
                        m_iSelected_IPRTID = -1
                        m_iSelected_VMRTID = -1
                        Me.GroupBox6.Visible = False
                        Me.GroupBox6.Enabled = False
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Scans from row 0, the header included, and stops at the first row whose column 11 equals
    ''' PlanCodeID. An empty grid gives False.
    ''' </summary>
    Private Function PlanCodeInAllocGrid(ByVal PlanCodeID As Integer) As Boolean
        Dim RowCount = 0
        Dim bRowsFound As Boolean = False
        Do While RowCount < grdILAlloc.Rows.Count
            If grdILAlloc.Item(RowCount, 11) = PlanCodeID Then
                bRowsFound = True
                Exit Do
            End If
            RowCount = RowCount + 1
        Loop
        Return bRowsFound
    End Function

    Private Sub RemoveBlankRows()
        Dim rowCount As Integer
        Dim bRowsLeft As Boolean = False
        Do While Not bRowsLeft
            rowCount = 0
            Dim bRowsFound As Boolean = False
            ' Only one row is removed per pass before the scan restarts from row 0, because
            ' RemoveItem shifts later rows up and a running index would skip the row after each
            ' removed one. Passes repeat until one finds no blank plan code.
            Do While rowCount < grdILAlloc.Rows.Count And Not bRowsFound
                If grdILAlloc.Item(rowCount, 2) Is Nothing OrElse Trim(grdILAlloc.Item(rowCount, 2)) = "" Then
                    bRowsFound = True
                    grdILAlloc.RemoveItem(rowCount)
                End If
                rowCount += 1
            Loop
            If bRowsFound = False Then
                bRowsLeft = True
            End If
        Loop
    End Sub


    ''' <summary>
    ''' Rebuilds grdILAlloc from the plan codes of the selected season and room type. Columns: 0
    ''' discount ID (-1 none), 1 allow, 2 plan code, 3 discount code, 4 to 7 weekday/weekend
    ''' confirmation and cancellation codes, 8 allocated, 9 changed flag, 10 participation required,
    ''' 11 plan code ID.
    ''' </summary>
    Private Sub PopulateAllocations()
        'populate allocations grid to match "VirtualMatrix" Rate Type

        Dim z As Integer
        Dim iIPRoomTypeID As Integer
        ' Grid events raised while the grid is rebuilt are ignored by the handlers guarded by
        ' bFormLoaded. The previous value is restored at the end rather than set to True.
        Dim bOldFormLoaded As Boolean = bFormLoaded
        bFormLoaded = False
        mdtAlloc.Clear()

        If m_iSelected_IPRTID = -1 Then
            Me.GroupBox6.Visible = True
            Me.GroupBox6.Enabled = False
        Else
            ' With no season selected the grid is not rebuilt and keeps its previous rows, while
            ' mdtAlloc stays empty.
            If m_iSelectedSeasonID > 0 Then

                'get current VM Room Type ID
                iIPRoomTypeID = BelroVan.Business.InnPoints.GetVMRoomTypeID(m_iSelected_IPRTID)

                'get all IP Plan Codes for checked (checkbox) for Allocated column
                'only for VM SeasonID and RoomTypeID
                mdtAlloc = BelroVan.Business.InnPoints.GetPlanCodesBySeasonRT(m_iSelectedSeasonID, iIPRoomTypeID, 0)
                m_dvLU = Nothing
                m_dvLU = New DataView(mdtAlloc)

                z = 0

                grdILAlloc.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                ' Rows.Add appends after this blank row 1 while the loop writes to z + 1, so one
                ' blank row is always left over. With 3 plan codes the grid has 5 rows and row 4
                ' is empty; RemoveBlankRows takes it out.
                grdILAlloc.Rows.Count = 2
                grdILAlloc.Item(0, 1) = Me.m_sMsg_5_UC_ALLOW
                grdILAlloc.Item(0, 2) = Me.m_sMsg_7_UC_PLAN_CD
                grdILAlloc.Item(0, 3) = Me.m_sMsg_10_UC_VM_DISC_CD
                grdILAlloc.Item(0, 4) = Me.m_sMsg_10_UC_WD_CONFIRM
                grdILAlloc.Item(0, 5) = Me.m_sMsg_10_UC_WE_CONFIRM
                grdILAlloc.Item(0, 6) = Me.m_sMsg_6_UC_WD_CXL
                grdILAlloc.Item(0, 7) = Me.m_sMsg_6_UC_WE_CXL
                grdILAlloc.Item(0, 8) = Me.m_sMsg_7_UC_N_ALLOC
                grdILAlloc.Cols(8).AllowEditing = False
                grdILAlloc.Cols(8).Visible = False

                bFormLoaded = False
                Do While z < mdtAlloc.Rows.Count
                    grdILAlloc.Rows.Add()
                    If iIPRoomTypeID > 0 Then
                        ' A row starts checked only when it already has a discount for exactly
                        ' this season and room type. All others start unchecked with 0 allocated.
                        If CInt(mdtAlloc.Rows(z)("IP_SeasonID")) = m_iSelectedSeasonID AndAlso _
                           CInt(mdtAlloc.Rows(z)("RoomTypeID")) = iIPRoomTypeID AndAlso _
                           CInt(mdtAlloc.Rows(z)("IP_DiscountID")) <> -1 Then

                            grdILAlloc.Item(z + 1, 0) = CInt(mdtAlloc.Rows(z)("IP_DiscountID"))
                            grdILAlloc.Item(z + 1, 1) = True
                            grdILAlloc.Item(z + 1, 8) = CStr(mdtAlloc.Rows(z)("Allocated"))
                        Else
                            grdILAlloc.Item(z + 1, 0) = -1
                            grdILAlloc.Item(z + 1, 1) = False
                            grdILAlloc.Item(z + 1, 8) = "0"
                        End If
                    Else
                        grdILAlloc.Item(z + 1, 0) = -1
                        grdILAlloc.Item(z + 1, 1) = False
                        grdILAlloc.Item(z + 1, 8) = "0"
                    End If


                    grdILAlloc.Item(z + 1, 2) = CStr(mdtAlloc.Rows(z)("PlanCode"))
                    grdILAlloc.Item(z + 1, 3) = CStr(mdtAlloc.Rows(z)("DiscountCode"))
                    grdILAlloc.Item(z + 1, 4) = CInt(mdtAlloc.Rows(z)("WD_ConfirmCodeID"))
                    grdILAlloc.Item(z + 1, 5) = CInt(mdtAlloc.Rows(z)("WE_ConfirmCodeID"))
                    grdILAlloc.Item(z + 1, 6) = CInt(mdtAlloc.Rows(z)("WD_CXLCodeID"))
                    grdILAlloc.Item(z + 1, 7) = CInt(mdtAlloc.Rows(z)("WE_CXLCodeID"))
                    grdILAlloc.Item(z + 1, 9) = False

                    'StayDateDependent
                    grdILAlloc.Item(z + 1, 10) = CBool(mdtAlloc.Rows(z)("ParticipationReq"))
                    grdILAlloc.Item(z + 1, 11) = CInt(mdtAlloc.Rows(z)("IP_PlanCodeID"))
                    z = z + 1
                Loop

                ' Sorting moves rows, so after this grid row numbers no longer match mdtAlloc row
                ' indexes.
                grdILAlloc.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 2)

                Me.GroupBox6.Enabled = True
                grdILAlloc.Visible = True
                grdILAlloc.Enabled = True

                RemoveBlankRows()

            End If

        End If
        bFormLoaded = bOldFormLoaded
    End Sub

    ' When the user checks the checkbox for an allocation then populate the Allocated column with
    ' the entire number of Rooms set in the interface room type.
    Private Sub grdILAlloc_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILAlloc.AfterEdit

        ' First check to see if we are still setting up the form
        If bFormLoaded Then
            If e.Col = 8 Then
                'if the API call is not success then the allocated number must be set and the value cannot be changed.
                If BelroVan.Business.InnPoints.UpdateCRSStatus(grdILAlloc.Item(e.Row, 2)) = False Then
                    MsgBox(Me.m_sMsg_49_N_Allocated_may_not_be_changed_for_this)
                    e.Cancel = True
                    grdILAlloc.Item(e.Row, 8) = CStr(mdtAlloc.Select("IP_PlanCodeID=" & CInt(grdILAlloc.Item(e.Row, 11)))(0)("Allocated"))
                    Exit Sub
                Else
                    ' An allowed row cannot keep 0 or less allocated; the edit is cancelled and
                    ' the cell reset.
                    If CInt(grdILAlloc.Item(e.Row, 8)) <= 0 AndAlso CBool(grdILAlloc.Item(e.Row, 1)) Then
                        MsgBox(Me.m_sMsg_58_Cannot_set_to_Zero_Please_uncheck_thi)
                        e.Cancel = True
                        grdILAlloc.Item(e.Row, 8) = CStr(mdtAlloc.Select("IP_PlanCodeID=" & CInt(grdILAlloc.Item(e.Row, 11)))(0)("Allocated"))
                        Exit Sub
                    End If
                End If

            End If

            If CBool(grdILAlloc.Item(e.Row, 1)) = False Then
                ' Not (last = -1 Or last <> row) is True only when the previous edit was on this
                ' same row. An unchecked row therefore deletes the yield seasonal discount when
                ' CRReservIT is off, or when this row was also the last one edited since the room
                ' type changed.
                If (BelroVan.Business.Globals.LicenseKey.CRReservIT = False) OrElse Not (m_LastAllocRowChanged = -1 Or Not m_LastAllocRowChanged = e.Row) Then
                    If m_iSelectedVMSeasonID > 0 AndAlso m_iSelected_VMRTID > 0 Then
                        m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                        ' Single quotes are doubled so a discount code containing one stays a
                        ' valid filter literal; only the first matching row is used.
                        m_dvLU.RowFilter = "DiscountCode='" & Trim(grdILAlloc.Item(e.Row, 3)).Replace("'", "''") & "'"
                        If m_dvLU.Count > 0 Then
                            m_drv = m_dvLU.Item(0)
                            BelroVan.Business.InnPoints.DeleteYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, m_drv("DiscountCodeID"))
                        End If
                    End If
                End If
            Else
                ' Adding happens only without CRReservIT, while unchecking can still delete under
                ' that licence.
                If CBool(grdILAlloc.Item(e.Row, 1)) AndAlso Not BelroVan.Business.Globals.LicenseKey.CRReservIT Then
                    If m_iSelectedVMSeasonID > 0 AndAlso m_iSelected_VMRTID > 0 Then
                        m_dvLU.RowStateFilter = DataViewRowState.CurrentRows
                        m_dvLU.RowFilter = "DiscountCode='" & Trim(grdILAlloc.Item(e.Row, 3)).Replace("'", "''") & "'"
                        If m_dvLU.Count > 0 Then
                            m_drv = m_dvLU.Item(0)
                            BelroVan.Business.InnPoints.AddYieldSeasonalDiscount(m_iSelectedVMSeasonID, m_iSelected_VMRTID, m_drv("DiscountCodeID"))
                        End If
                    End If
                End If
            End If

            'can by expected in conjunction with a room type changed event
            m_LastAllocRowChanged = e.Row

            ' Flags the row for ApplyDiscounts, which only writes rows whose column 9 is True.
            grdILAlloc.Item(e.Row, 9) = True

            If e.Col = 1 Then

                ' Checking a row fills Allocated with the room count from column 2 of the current
                ' grdILRT row, replacing any earlier value. A non-numeric count leaves it
                ' unchanged.
                If CBool(grdILAlloc.Item(e.Row, 1)) Then
                    If IsNumeric(grdILRT.Item(grdILRT.Row, 2)) Then
                        grdILAlloc.Item(e.Row, 8) = CInt(grdILRT.Item(grdILRT.Row, 2))
                    End If
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' sbSaveData runs on every close, before MyBase.OnClosed raises the Closed event.
    ''' </summary>
    Protected Overrides Sub OnClosed(e As EventArgs)
        'save room types on Reset (Read / Unload) or moving to a different window
        sbSaveData()
        MyBase.OnClosed(e)
    End Sub
End Class
