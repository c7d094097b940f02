' Handles the season grid and the room-type grid of the season selected in it. Moving the
' selection to another season row first calls ApplyDiscounts and ApplyRoomTypes for the season
' being left, then reloads the room-type grid for the new season. ApplySeasons and ApplyRoomTypes
' walk their grids and pick the rows whose hidden change-flag column is set. They copy those
' values into DataTables fetched from BelroVan.Business.SiteMinder, save them through UpdateTable,
' and put a tilde-separated command at the front of m_aCmdList for each saved row. The
' selected-season fields (IDs, dates, code IDs) are shared state that ApplyRoomTypes reads, and
' bFormLoaded gates the row-change handler.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frm_SM_SetIntAcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs before the season grid selection moves; e.NewRange.r2 is the row being moved to, row 0
    ''' is the header and data rows start at 1.
    ''' </summary>
    Private Sub grdSeasons_BeforeRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdSeasons.BeforeRowColChange
        ' Nothing happens while bFormLoaded is False, which includes the time PopulateRoomTypes
        ' spends rebuilding the room-type grid.
        If Me.bFormLoaded Then
            m_RowSeason = e.NewRange.r2
            ' On first initialisation the event's rows are ignored and the first data row (row 1)
            ' becomes the selection, with the room-type selection and m_LastAllocRowChanged reset
            ' to -1.
            If Me.m_bFirstInit AndAlso Me.mdtSeasons.Rows.Count > 0 Then
                m_iSelectedSeasonID = grdSeasons(1, 0)
                m_iSelectedVMSeasonID = grdSeasons(1, 11)
                Me.m_iWDConfirmID = grdSeasons(1, 12)
                Me.m_iWEConfirmID = grdSeasons(1, 13)
                Me.m_iWDCXLID = grdSeasons(1, 14)
                Me.m_iWECXLID = grdSeasons(1, 15)
                m_iSelected_GRRTID = -1
                m_iSelected_VMRTID = -1
                m_LastAllocRowChanged = -1
                Me.PopulateRoomTypes()
            Else
                ' Acts only when the row really changes and the grid holds at least one data row
                ' besides the header.
                If e.OldRange.r2 <> e.NewRange.r2 And grdSeasons.Rows.Count > 1 Then
                    If e.NewRange.r2 > 0 Then
                        ' Moving to a different saved season saves pending edits before the fields
                        ' are switched. ApplyRoomTypes reads m_iSelectedSeasonID and the season
                        ' dates, so they must still describe the season being left when it runs.
                        If m_iSelectedSeasonID <> CInt(grdSeasons(e.NewRange.r2, 0)) AndAlso (CInt(grdSeasons(e.NewRange.r2, 0)) <> -1) Then
                            ApplyDiscounts()
                            ApplyRoomTypes()
                            m_iSelectedSeasonID = grdSeasons(e.NewRange.r2, 0)
                            m_iSelectedVMSeasonID = grdSeasons(e.NewRange.r2, 11)
                            ' The season dates are kept for ApplyRoomTypes, which writes them into
                            ' the commands it queues.
                            m_dSeasonStartDate = grdSeasons(e.NewRange.r2, 1)
                            m_dSeasonEndDate = grdSeasons(e.NewRange.r2, 2)
                            Me.m_iWDConfirmID = grdSeasons(e.NewRange.r2, 12)
                            Me.m_iWEConfirmID = grdSeasons(e.NewRange.r2, 13)
                            Me.m_iWDCXLID = grdSeasons(e.NewRange.r2, 14)
                            Me.m_iWECXLID = grdSeasons(e.NewRange.r2, 15)
                            ' -1 means no room type is selected; PopulateRoomTypes picks the first
                            ' one if the season has any.
                            m_iSelected_GRRTID = -1
                            m_iSelected_VMRTID = -1
                            Me.PopulateRoomTypes()
                        ElseIf CInt(grdSeasons(e.NewRange.r2, 0)) = -1 Then
                            ApplyDiscounts()
                            ApplyRoomTypes()
                            m_iSelectedSeasonID = -1
                            m_iSelectedVMSeasonID = -1
                            m_iSelected_GRRTID = -1
                            m_iSelected_VMRTID = -1
                            Me.GroupBox5.Visible = False
                            Me.GroupBox6.Visible = False
                            Me.GroupBox5.Enabled = False
                            Me.GroupBox6.Enabled = False
                            Me.m_iWDConfirmID = -1
                            Me.m_iWEConfirmID = -1
                            Me.m_iWDCXLID = -1
                            Me.m_iWECXLID = -1
                        End If
                    Else
                        ' Target row 0 is the header: the selection and the room-type grid are
                        ' cleared without saving pending room-type edits.
                        m_iSelectedSeasonID = -1
                        m_iSelectedVMSeasonID = -1
                        m_iSelected_GRRTID = -1
                        m_iSelected_VMRTID = -1
                        Me.m_iWDConfirmID = -1
                        Me.m_iWEConfirmID = -1
                        Me.m_iWDCXLID = -1
                        Me.m_iWECXLID = -1
                        Me.GroupBox5.Visible = False
                        Me.GroupBox6.Visible = False
                        Me.GroupBox5.Enabled = False
                        Me.GroupBox6.Enabled = False
                        grdGRRT.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds grdGRRT for m_iSelectedSeasonID. bFormLoaded is held False meanwhile, so the season
    ''' row-change handler ignores events raised during the rebuild.
    ''' </summary>
    Private Sub PopulateRoomTypes()
        Dim iRowCount As Integer
        Dim bInitState As Boolean

        bInitState = Me.bFormLoaded
        Me.bFormLoaded = False

        Me.grdGRRT.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
        ' Header plus one blank row, so the column setup below has cells to work on; when no
        ' season is selected the grid is left like this.
        Me.grdGRRT.Rows.Count = 2

        ' Column layout: 0 hidden SM room-type ID, 1 room type name, 2 total rooms read-only, 3
        ' cutoff editable, 4 hidden cutoff ID (ApplyRoomTypes treats -1 as no saved cutoff row), 5
        ' hidden Boolean change flag, 6 threshold editable.
        grdGRRT.Cols(0).AllowEditing = False
        grdGRRT.Cols(0).Visible = False
        grdGRRT.Cols(1).AllowEditing = False
        grdGRRT.Cols(2).Visible = True
        grdGRRT.Cols(2).AllowEditing = False
        grdGRRT.Cols(3).Visible = True
        grdGRRT.Cols(3).AllowEditing = True
        grdGRRT.Cols(4).Visible = False
        grdGRRT.Cols(4).AllowEditing = False
        grdGRRT.Cols(5).Visible = False
        grdGRRT.Cols(5).AllowEditing = False
        grdGRRT.Cols(6).Visible = True
        grdGRRT.Cols(6).AllowEditing = True

        grdGRRT.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRRT.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRRT.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRRT.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdGRRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        grdGRRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        grdGRRT.Cols(0).DataType = GetType(Integer)
        grdGRRT.Cols(1).DataType = GetType(String)
        grdGRRT.Cols(2).DataType = GetType(Integer)
        grdGRRT.Cols(3).DataType = GetType(Integer)
        grdGRRT.Cols(4).DataType = GetType(Integer)
        grdGRRT.Cols(5).DataType = GetType(Boolean)
        grdGRRT.Cols(6).DataType = GetType(Integer)

        modUtilities.PaintGrid(grdGRRT, 0, 1, 0, grdGRRT.Cols.Count - 1, -1, -1, -1, -1)

        grdGRRT.Cols(1).Width = 64
        grdGRRT.Cols(2).Width = 64
        grdGRRT.Cols(3).Width = 64
        grdGRRT.Cols(6).Width = 75

        ' Header captions come from the form's message fields.
        grdGRRT(0, 1) = m_sMsg_5_UC_VM_RT
        grdGRRT(0, 2) = m_sMsg_5_UC_N_RMS
        grdGRRT(0, 3) = m_sMsg_7_UC_N_CLOSE
        Me.grdGRRT(0, 6) = Me.m_sMsg_9_UC_THRESHOLD
        grdGRRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdGRRT.ShowSortPosition = CType(3, C1.Win.C1FlexGrid.ShowSortPositionEnum)

        If m_iSelectedSeasonID = -1 Then
            Me.GroupBox5.Visible = False
            Me.GroupBox6.Visible = False
            Me.GroupBox5.Enabled = False
            Me.GroupBox6.Enabled = False
        Else

            Me.GroupBox5.Visible = True
            Me.GroupBox6.Visible = True
            Me.GroupBox5.Enabled = True
            Me.GroupBox6.Enabled = True

            Me.mdtGRRT = BelroVan.Business.SiteMinder.GetSMRoomTypes(m_iSelectedSeasonID)

            iRowCount = 0
            ' Drops the placeholder row so that grid row i+1 holds table row i, with the header
            ' kept at row 0.
            Me.grdGRRT.Rows.Count = 1
            Me.bFormLoaded = False
            Do While iRowCount < Me.mdtGRRT.Rows.Count
                Me.grdGRRT.Rows.Add()

                Me.grdGRRT(iRowCount + 1, 0) = CInt(Me.mdtGRRT.Rows(iRowCount).Item("SM_RoomTypeID"))
                Me.grdGRRT(iRowCount + 1, 1) = CStr(Me.mdtGRRT.Rows(iRowCount).Item("RoomType"))
                Me.grdGRRT(iRowCount + 1, 2) = CInt(Me.mdtGRRT.Rows(iRowCount).Item("TotalNumberRooms"))
                Me.grdGRRT(iRowCount + 1, 3) = CInt(Me.mdtGRRT.Rows(iRowCount).Item("Cutoff"))
                Me.grdGRRT(iRowCount + 1, 4) = CInt(Me.mdtGRRT.Rows(iRowCount).Item("CutoffID"))
                ' The change flag starts False; ApplyRoomTypes saves only rows whose flag has been
                ' set.
                Me.grdGRRT(iRowCount + 1, 5) = False
                Me.grdGRRT(iRowCount + 1, 6) = CInt(Me.mdtGRRT.Rows(iRowCount).Item("Threshold"))

                iRowCount = iRowCount + 1
            Loop

            ' Selects the first room type by both its SM and VM IDs and loads its allocations; for
            ' an empty season both IDs stay at -1 and PopulateAllocations is not called.
            If mdtGRRT.Rows.Count > 0 Then
                m_iSelected_GRRTID = mdtGRRT.Rows(0).Item("SM_RoomTypeID")
                m_iSelected_VMRTID = mdtGRRT.Rows(0).Item("VM_RoomTypeID")
                PopulateAllocations()
            End If

            If grdGRRT.Visible = False Then
                grdGRRT.Visible = True
            End If
            If grdGRRT.Enabled = False Then
                grdGRRT.Enabled = True
            End If

        End If
        ' Restores the value the caller had rather than forcing True, so a call made during
        ' loading does not mark the form loaded early.
        bFormLoaded = bInitState
    End Sub

    ''' <summary>
    ''' Saves every season row whose change flag (column 10) is set. The table from
    ''' GetSMSeasonUpdate(0) receives the new rows and supplies the existing rows to edit, matched
    ''' by SM_SeasonID.
    ''' </summary>
    Private Sub ApplySeasons()
        Dim dt As New DataTable
        Dim drNew As DataRow
        Dim drv As DataRowView
        Dim iRowCount As Integer = 1
        Dim bUpdateSeason As Boolean = False
        Dim sCmd As String

        dt = BelroVan.Business.SiteMinder.GetSMSeasonUpdate(0)

        Do While (iRowCount < Me.grdSeasons.Rows.Count)
            ' Grid columns: 1 and 2 start and end dates; 3 equal to 1 stores TierLevelID as null;
            ' 4 tier level ID; 5 to 8 weekday and weekend confirmation and cancellation code IDs;
            ' 9 reopen flag; 11 VM season ID. A -1 in any ID column is stored as DBNull.
            If Me.grdSeasons(iRowCount, 10) Then
                ' ID -1 marks a season not yet saved; it is added as a new row keyed by the VM
                ' season ID from column 11.
                If CInt(Me.grdSeasons(iRowCount, 0)) = -1 Then
                    drNew = dt.NewRow
                    drNew.Item("SeasonID") = CStr(Me.grdSeasons(iRowCount, 11))

                    If CInt(Me.grdSeasons(iRowCount, 3)) = 1 Then
                        drNew.Item("TierLevelID") = System.Convert.DBNull
                    Else
                        If CInt(Me.grdSeasons(iRowCount, 4)) <> -1 Then
                            drNew.Item("TierLevelID") = CInt(Me.grdSeasons(iRowCount, 4))
                        Else
                            drNew.Item("TierLevelID") = System.Convert.DBNull
                        End If
                    End If

                    If Me.grdSeasons(iRowCount, 5) <> -1 Then
                        drNew.Item("WD_ConfirmCodeID") = CStr(Me.grdSeasons(iRowCount, 5))
                    Else
                        drNew.Item("WD_ConfirmCodeID") = System.Convert.DBNull
                    End If

                    If Me.grdSeasons(iRowCount, 6) <> -1 Then
                        drNew.Item("WE_ConfirmCodeID") = CStr(Me.grdSeasons(iRowCount, 6))
                    Else
                        drNew.Item("WE_ConfirmCodeID") = System.Convert.DBNull
                    End If

                    If Me.grdSeasons(iRowCount, 7) <> -1 Then
                        drNew.Item("WD_CXLCodeID") = CStr(Me.grdSeasons(iRowCount, 7))
                    Else
                        drNew.Item("WD_CXLCodeID") = System.Convert.DBNull
                    End If

                    If Me.grdSeasons(iRowCount, 8) <> -1 Then
                        drNew.Item("WE_CXLCodeID") = CStr(Me.grdSeasons(iRowCount, 8))
                    Else
                        drNew.Item("WE_CXLCodeID") = System.Convert.DBNull
                    End If

                    ' Any value other than 1 is stored as 0.
                    If CInt(Me.grdSeasons(iRowCount, 9)) = 1 Then
                        drNew.Item("Reopen") = 1
                    Else
                        drNew.Item("Reopen") = 0
                    End If

                    dt.Rows.Add(drNew)
                    bUpdateSeason = True

                    ' Queues "MM/dd/yy~MM/dd/yy~0~RACK" built from the start and end dates. The
                    ' escaped slashes keep a literal slash whatever the culture's date separator
                    ' is, and Insert(0) puts the newest command first.
                    sCmd = Format(CDate(Me.grdSeasons(iRowCount, 1)), "MM\/dd\/yy") & "~" & Format(CDate(Me.grdSeasons(iRowCount, 2)), "MM\/dd\/yy") & "~0~RACK"
                    Me.m_aCmdList.Insert(0, New ComboArray(sCmd, 4))
                Else
                    ' An existing season edits each table row that matches the grid's SM season
                    ' ID; if none match, nothing is changed or queued for that grid row.
                    For Each drv In New DataView(dt, "SM_SeasonID=" & CStr(Me.grdSeasons(iRowCount, 0)), "SM_SeasonID", DataViewRowState.CurrentRows)
                        drv.BeginEdit()
                        If CInt(Me.grdSeasons(iRowCount, 3)) = 1 Then
                            drv.Item("TierLevelID") = System.Convert.DBNull
                        Else
                            If CInt(Me.grdSeasons(iRowCount, 4)) <> -1 Then
                                drv.Item("TierLevelID") = CInt(Me.grdSeasons(iRowCount, 4))
                            Else
                                drv.Item("TierLevelID") = System.Convert.DBNull
                            End If
                        End If

                        If Me.grdSeasons(iRowCount, 5) <> -1 Then
                            drv.Item("WD_ConfirmCodeID") = CStr(Me.grdSeasons(iRowCount, 5))
                        Else
                            drv.Item("WD_ConfirmCodeID") = System.Convert.DBNull
                        End If

                        If Me.grdSeasons(iRowCount, 6) <> -1 Then
                            drv.Item("WE_ConfirmCodeID") = CStr(Me.grdSeasons(iRowCount, 6))
                        Else
                            drv.Item("WE_ConfirmCodeID") = System.Convert.DBNull
                        End If

                        If Me.grdSeasons(iRowCount, 7) <> -1 Then
                            drv.Item("WD_CXLCodeID") = CStr(Me.grdSeasons(iRowCount, 7))
                        Else
                            drv.Item("WD_CXLCodeID") = System.Convert.DBNull
                        End If

                        If Me.grdSeasons(iRowCount, 8) <> -1 Then
                            drv.Item("WE_CXLCodeID") = CStr(Me.grdSeasons(iRowCount, 8))
                        Else
                            drv.Item("WE_CXLCodeID") = System.Convert.DBNull
                        End If

                        If CInt(Me.grdSeasons(iRowCount, 9)) = 1 Then
                            drv.Item("Reopen") = 1
                        Else
                            drv.Item("Reopen") = 0
                        End If
                        drv.EndEdit()
                        bUpdateSeason = True

                        sCmd = Format(CDate(Me.grdSeasons(iRowCount, 1)), "MM\/dd\/yy") & "~" & Format(CDate(Me.grdSeasons(iRowCount, 2)), "MM\/dd\/yy") & "~0~RACK"
                        Me.m_aCmdList.Insert(0, New ComboArray(sCmd, 4))

                    Next
                End If
            End If

            ' The change flag is cleared on every row, changed or not, so a second call saves
            ' nothing new.
            Me.grdSeasons(iRowCount, 10) = False
            iRowCount = iRowCount + 1
        Loop

        ' UpdateTable runs only when at least one row was added or edited; AcceptChanges then
        ' marks the table's rows unchanged.
        If bUpdateSeason Then
            Call BelroVan.Business.SiteMinder.UpdateTable(dt)
            dt.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Saves cutoff and threshold edits in grdGRRT for m_iSelectedSeasonID. For a season ID of 0 or
    ''' less nothing is saved and the change flags are left set.
    ''' </summary>
    Private Sub ApplyRoomTypes()
        Dim dt As New DataTable
        Dim drNew As DataRow
        Dim iRowCount As Integer = 1
        Dim bUpdate As Boolean = False

        If Me.m_iSelectedSeasonID > 0 Then
            ' Existing cutoff rows for the season; edited grid rows are matched to them by
            ' SM_CutoffID.
            dt = BelroVan.Business.SiteMinder.GetCutoffBySeason(Me.m_iSelectedSeasonID)

            Do While iRowCount < grdGRRT.Rows.Count
                If grdGRRT(iRowCount, 5) Then
                    ' Queues "start~end~RoomType~" using the selected season's dates, so those
                    ' fields must still belong to the season whose room types fill the grid.
                    Dim sMsg As String = Format(Me.m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(Me.m_dSeasonEndDate, "MM\/dd\/yy") & "~" & CStr(grdGRRT(iRowCount, 1)) & "~"
                    Me.m_aCmdList.Insert(0, New ComboArray(sMsg, 4))

                    ' A cutoff ID in column 4 updates the matching rows. A -1 adds a new row,
                    ' whose VM room type ID is looked up from the SM room type ID in column 0.
                    If CInt(grdGRRT(iRowCount, 4)) <> -1 Then
                        For Each drv As DataRowView In New DataView(dt, "SM_CutoffID=" & CStr(grdGRRT(iRowCount, 4)), "SM_CutoffID", DataViewRowState.CurrentRows)
                            drv.BeginEdit()
                            drv("RTCutoff") = CInt(Me.grdGRRT(iRowCount, 3))
                            drv("Threshold") = CInt(Me.grdGRRT(iRowCount, 6))
                            drv.EndEdit()
                            bUpdate = True
                        Next
                    Else
                        drNew = dt.NewRow
                        drNew.Item("VM_RoomTypeID") = BelroVan.Business.SiteMinder.GetVMRoomTypeID(CInt(grdGRRT(iRowCount, 0)))
                        drNew.Item("SM_SeasonID") = Me.m_iSelectedSeasonID
                        drNew.Item("RTCutoff") = CInt(Me.grdGRRT(iRowCount, 3))
                        drNew.Item("Threshold") = CInt(Me.grdGRRT(iRowCount, 6))
                        dt.Rows.Add(drNew)
                        bUpdate = True
                    End If

                    grdGRRT(iRowCount, 5) = False
                End If
                ' The flag is cleared on every row, whether or not it was saved.
                grdGRRT(iRowCount, 5) = False

                iRowCount = iRowCount + 1
            Loop

            If bUpdate Then
                Call BelroVan.Business.SiteMinder.UpdateTable(dt)
                dt.AcceptChanges()
            End If
        End If
    End Sub

End Class
