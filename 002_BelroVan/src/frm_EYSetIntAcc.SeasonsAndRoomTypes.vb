' Keeps the seasons grid and the room-type grid of this form in step and writes their edits back
' through Business.EZ_Yield. Moving to a different saved season row first saves the outgoing
' season's discount and room-type edits. It then records the new season's IDs in form fields and
' rebuilds the room-type grid, which loads allocations for its first room type. Each grid uses a
' Boolean column as an edit flag (column 10 for seasons, column 5 for room types), and the apply
' methods turn flagged rows into DataTable inserts or edits, queue one command string per row in
' m_aCmdList and clear the flags. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text
Imports BelroVan.Business
Imports BelroVan.Business.Parameters
Imports BelroVan.Business.BusinessEnums
Partial Public Class frm_EYSetIntAcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs before the seasons grid selection moves, so the form fields still describe the outgoing
    ''' season while the handler decides what to save. Nothing happens until bFormLoaded is set.
    ''' </summary>
    Private Sub grdSeasons_BeforeRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdSeasons.BeforeRowColChange
        If bFormLoaded Then
            ' r2 is the bottom row of the new selection; it is kept in m_RowSeason whichever
            ' branch follows.
            m_RowSeason = e.NewRange.r2
            ' On first initialisation with seasons loaded, the target row is ignored and the IDs
            ' come from row 1, the first data row under the header. No edits are saved, and the
            ' season dates are left as they were.
            If m_bFirstInit AndAlso mdtSeasons.Rows.Count > 0 Then
                m_iSelectedSeasonID = grdSeasons.Item(1, enumSeasons.SeasonID)
                m_iSelectedVMSeasonID = grdSeasons.Item(1, 11)
                m_iWDConfirmID = grdSeasons.Item(1, 12)
                m_iWEConfirmID = grdSeasons.Item(1, 13)
                m_iWDCXLID = grdSeasons.Item(1, 14)
                m_iWECXLID = grdSeasons.Item(1, 15)
                ' -1 clears the room type selection so PopulateRoomTypes can pick its own first
                ' room type.
                m_iSelected_EYRTID = -1
                m_iSelected_VMRTID = -1
                m_LastAllocRowChanged = -1
                PopulateRoomTypes()
            Else
                ' Only a real row change matters. Moving within the same row, or a grid holding
                ' just its header, leaves all state alone.
                If e.OldRange.r2 <> e.NewRange.r2 And grdSeasons.Rows.Count > 1 Then
                    If e.NewRange.r2 > 0 Then
                        ' For a different saved season, the outgoing season's discounts and room
                        ' types are written first, because ApplyRoomTypes reads
                        ' m_iSelectedSeasonID and the season dates that are overwritten just
                        ' below.
                        If m_iSelectedSeasonID <> CInt(grdSeasons.Item(e.NewRange.r2, enumSeasons.SeasonID)) AndAlso CInt(grdSeasons.Item(e.NewRange.r2, enumSeasons.SeasonID)) <> -1 Then
                            ApplyDiscounts()
                            ApplyRoomTypes()
                            m_iSelectedSeasonID = grdSeasons.Item(e.NewRange.r2, enumSeasons.SeasonID)
                            m_iSelectedVMSeasonID = grdSeasons.Item(e.NewRange.r2, 11)
                            m_dSeasonStartDate = grdSeasons.Item(e.NewRange.r2, enumSeasons.StartDate)
                            m_dSeasonEndDate = grdSeasons.Item(e.NewRange.r2, enumSeasons.EndDate)
                            m_iWDConfirmID = grdSeasons.Item(e.NewRange.r2, 12)
                            m_iWEConfirmID = grdSeasons.Item(e.NewRange.r2, 13)
                            m_iWDCXLID = grdSeasons.Item(e.NewRange.r2, 14)
                            m_iWECXLID = grdSeasons.Item(e.NewRange.r2, 15)
                            m_iSelected_EYRTID = -1
                            m_iSelected_VMRTID = -1
                            PopulateRoomTypes()
                        ElseIf CInt(grdSeasons.Item(e.NewRange.r2, enumSeasons.SeasonID)) = -1 Then
                            ApplyDiscounts()
                            ApplyRoomTypes()
                            m_iSelectedSeasonID = -1
                            m_iSelectedVMSeasonID = -1
                            m_iSelected_EYRTID = -1
                            m_iSelected_VMRTID = -1
                            GroupBox5.Visible = False
                            GroupBox6.Visible = False
                            GroupBox5.Enabled = False
                            GroupBox6.Enabled = False
                            m_iWDConfirmID = -1
                            m_iWEConfirmID = -1
                            m_iWDCXLID = -1
                            m_iWECXLID = -1
                        End If
                    Else
                        'once we are in a blank row do the following to prevent the form from updating anything unexpectedly
                        ' Also clear variable m_iSelectedVMSeasonID
                        m_iSelectedSeasonID = -1
                        m_iSelectedVMSeasonID = -1
                        m_iSelected_EYRTID = -1
                        m_iSelected_VMRTID = -1
                        m_iWDConfirmID = -1
                        m_iWEConfirmID = -1
                        m_iWDCXLID = -1
                        m_iWECXLID = -1
                        GroupBox5.Visible = False
                        GroupBox6.Visible = False
                        GroupBox5.Enabled = False
                        GroupBox6.Enabled = False
                        ' With the grid empty and the season ID at -1, a later ApplyRoomTypes call
                        ' writes nothing.
                        grdILRT.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
                    End If
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Rebuilds grdILRT for m_iSelectedSeasonID. Columns 0, 4 and 5 (room type ID, cutoff ID, edit
    ''' flag) are hidden, and only columns 3 and 6, filled from Cutoff and Threshold, accept edits.
    ''' </summary>
    Private Sub PopulateRoomTypes()

        Dim i As Integer
        Dim bFormLoad As Boolean

        ' The caller's bFormLoaded value is saved and cleared, so handlers that check it ignore
        ' grid events raised during the rebuild. The value is restored at the end.
        bFormLoad = bFormLoaded
        bFormLoaded = False
        grdILRT.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
        ' The header row plus one spare row. The fill below starts again from the header alone, so
        ' each Rows.Add appends one room type with no empty row after them.
        grdILRT.Rows.Count = 2
        grdILRT.Cols(0).AllowEditing = False
        grdILRT.Cols(0).Visible = False
        grdILRT.Cols(1).AllowEditing = False
        grdILRT.Cols(2).Visible = True
        grdILRT.Cols(2).AllowEditing = False
        grdILRT.Cols(3).Visible = True
        grdILRT.Cols(3).AllowEditing = True
        grdILRT.Cols(4).Visible = False
        grdILRT.Cols(4).AllowEditing = False
        grdILRT.Cols(5).Visible = False
        grdILRT.Cols(5).AllowEditing = False
        grdILRT.Cols(6).Visible = True
        grdILRT.Cols(6).AllowEditing = True

        grdILRT.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdILRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        grdILRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

        grdILRT.Cols(0).DataType = GetType(System.Int32)
        grdILRT.Cols(1).DataType = GetType(System.String)
        grdILRT.Cols(2).DataType = GetType(System.Int32)
        grdILRT.Cols(3).DataType = GetType(System.Int32)
        grdILRT.Cols(4).DataType = GetType(System.Int32)
        grdILRT.Cols(5).DataType = GetType(System.Boolean)
        grdILRT.Cols(6).DataType = GetType(System.Int32)

        PaintGrid(grdILRT, 0, 1, 0, grdILRT.Cols.Count - 1, -1, -1, -1, -1)

        grdILRT.Cols(1).Width = 64
        grdILRT.Cols(2).Width = 64
        grdILRT.Cols(3).Width = 64
        grdILRT.Cols(6).Width = 75

        grdILRT.Item(0, 1) = m_sMsg_5_UC_VM_RT
        grdILRT.Item(0, 2) = m_sMsg_5_UC_N_RMS
        grdILRT.Item(0, 3) = m_sMsg_7_UC_N_CLOSE
        grdILRT.Item(0, 6) = m_sMsg_9_UC_THRESHOLD

        grdILRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdILRT.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.ColorHeader

        ' With no selected season the panels are hidden and the grid keeps only its header and one
        ' empty row.
        If m_iSelectedSeasonID = -1 Then
            GroupBox5.Visible = False
            GroupBox6.Visible = False
            GroupBox5.Enabled = False
            GroupBox6.Enabled = False
        Else
            GroupBox5.Visible = True
            GroupBox6.Visible = True
            GroupBox5.Enabled = True
            GroupBox6.Enabled = True
            ' Each result row becomes grid row i + 1, since row 0 is the header; for example,
            ' three room types give Rows.Count 4. Column 5 starts False, so ApplyRoomTypes saves
            ' only rows edited afterwards.
            mdtEYRT = Business.EZ_Yield.GetEYRoomTypes(m_iSelectedSeasonID)
            i = 0
            grdILRT.Rows.Count = 1
            bFormLoaded = False
            Do While i < mdtEYRT.Rows.Count
                grdILRT.Rows.Add()
                grdILRT.Item(i + 1, 0) = CInt(mdtEYRT.Rows(i).Item("EY_RoomTypeID"))
                grdILRT.Item(i + 1, 1) = CStr(mdtEYRT.Rows(i).Item("EY_RoomType"))
                grdILRT.Item(i + 1, 2) = CInt(mdtEYRT.Rows(i).Item("TotalNumberRooms"))
                grdILRT.Item(i + 1, 3) = CInt(mdtEYRT.Rows(i).Item("Cutoff"))
                grdILRT.Item(i + 1, 4) = CInt(mdtEYRT.Rows(i).Item("CutoffID"))
                grdILRT.Item(i + 1, 5) = False
                grdILRT.Item(i + 1, 6) = CInt(mdtEYRT.Rows(i).Item("Threshold"))
                i += 1
            Loop
            ' The first room type becomes the selection and its allocations are loaded. With no
            ' room types, the selection stays at the -1 the caller set and no allocations are
            ' loaded.
            If mdtEYRT.Rows.Count > 0 Then
                m_iSelected_EYRTID = mdtEYRT.Rows(0).Item("EY_RoomTypeID")
                m_iSelected_VMRTID = mdtEYRT.Rows(0).Item("VM_RoomTypeID")
                PopulateAllocations()
            End If
            If Not grdILRT.Visible Then
                grdILRT.Visible = True
            End If
            If Not grdILRT.Enabled Then
                grdILRT.Enabled = True
            End If
        End If
        bFormLoaded = bFormLoad
    End Sub
    ''' <summary>
    ''' Writes every seasons grid row whose column 10 flag is set. The table from
    ''' GetEYSeasonUpdate(0) receives new rows for unsaved seasons and in-place edits for saved
    ''' ones, and one UpdateTable call sends them.
    ''' </summary>
    Private Sub ApplySeasons()
        Dim dtSETemp As New DataTable
        Dim drSEMain As DataRow
        Dim drv As DataRowView
        Dim iCtr As Integer = 1

        Dim sTempCommand As String

        Dim bChanged As Boolean = False

        dtSETemp = Business.EZ_Yield.GetEYSeasonUpdate(0)
        ' Row 0 is the header, so iCtr starts at 1. The flag in column 10 is cleared on every
        ' visited row, whether or not it produced a change.
        Do While iCtr < grdSeasons.Rows.Count
            If grdSeasons.Item(iCtr, 10) Then ' changed
                ' Column 0 holds the saved season ID. A value of -1 means the row was never saved,
                ' so it is added with its SeasonID taken from column 11.
                If CInt(grdSeasons.Item(iCtr, 0)) = -1 Then 'new record
                    drSEMain = dtSETemp.NewRow
                    drSEMain("SeasonID") = CStr(grdSeasons.Item(iCtr, 11))

                    ' Column 3 equal to 1 stores no tier level whatever column 4 holds; otherwise
                    ' a -1 in column 4 also stores null.
                    If CInt(grdSeasons.Item(iCtr, 3)) = 1 Then
                        drSEMain("TierLevelID") = DBNull.Value
                    ElseIf CInt(grdSeasons.Item(iCtr, 4)) <> -1 Then
                        drSEMain("TierLevelID") = CInt(grdSeasons.Item(iCtr, 4))
                    Else
                        drSEMain("TierLevelID") = DBNull.Value
                    End If

                    ' For the four code columns 5 to 8, -1 means none and becomes DBNull, and any
                    ' other value is stored as text.
                    If grdSeasons.Item(iCtr, 5) <> -1 Then
                        drSEMain("WD_ConfirmCodeID") = CStr(grdSeasons.Item(iCtr, 5))
                    Else
                        drSEMain("WD_ConfirmCodeID") = DBNull.Value
                    End If
                    If grdSeasons.Item(iCtr, 6) <> -1 Then
                        drSEMain("WE_ConfirmCodeID") = CStr(grdSeasons.Item(iCtr, 6))
                    Else
                        drSEMain("WE_ConfirmCodeID") = DBNull.Value
                    End If
                    If grdSeasons.Item(iCtr, 7) <> -1 Then
                        drSEMain("WD_CXLCodeID") = CStr(grdSeasons.Item(iCtr, 7))
                    Else
                        drSEMain("WD_CXLCodeID") = DBNull.Value
                    End If
                    If grdSeasons.Item(iCtr, 8) <> -1 Then
                        drSEMain("WE_CXLCodeID") = CStr(grdSeasons.Item(iCtr, 8))
                    Else
                        drSEMain("WE_CXLCodeID") = DBNull.Value
                    End If
                    ' Reopen is stored as 1 only when column 9 is 1; any other value gives 0.
                    If CInt(grdSeasons.Item(iCtr, 9)) = 1 Then
                        drSEMain("Reopen") = 1
                    Else
                        drSEMain("Reopen") = 0
                    End If

                    dtSETemp.Rows.Add(drSEMain)
                    bChanged = True

                    ' The command holds the start and end dates as MM/dd/yy, with the escaped
                    ' slashes kept literal under any culture, joined by tildes and followed by the
                    ' fixed ~0~RACK suffix. Inserting at index 0 puts it ahead of commands queued
                    ' earlier.
                    sTempCommand = Format(CType(grdSeasons.Item(iCtr, 1), DateTime), "MM\/dd\/yy") & "~" & Format(CType(grdSeasons.Item(iCtr, 2), DateTime), "MM\/dd\/yy") & "~0~RACK"
                    m_aCmdList.Insert(0, New Business.ComboArray(sTempCommand, enumCommands.EZYSaveSeason))
                Else 'changed record need to loop through children of parent record
                    Dim dvFind As DataView

                    ' A saved season is found by EY_SeasonID in the loaded table. If no row
                    ' matches, the loop body never runs, and no edit or command is produced for
                    ' that season.
                    dvFind = New DataView(dtSETemp, "EY_SeasonID=" & CStr(grdSeasons.Item(iCtr, 0)), "EY_SeasonID", DataViewRowState.CurrentRows)

                    For Each drv In dvFind
                        drv.BeginEdit()

                        If CInt(grdSeasons.Item(iCtr, 3)) = 1 Then
                            drv("TierLevelID") = DBNull.Value
                        ElseIf CInt(grdSeasons.Item(iCtr, 4)) <> -1 Then
                            drv("TierLevelID") = CInt(grdSeasons.Item(iCtr, 4))
                        Else
                            drv("TierLevelID") = DBNull.Value
                        End If
                        If grdSeasons.Item(iCtr, 5) <> -1 Then
                            drv("WD_ConfirmCodeID") = CStr(grdSeasons.Item(iCtr, 5))
                        Else
                            drv("WD_ConfirmCodeID") = DBNull.Value
                        End If
                        If grdSeasons.Item(iCtr, 6) <> -1 Then
                            drv("WE_ConfirmCodeID") = CStr(grdSeasons.Item(iCtr, 6))
                        Else
                            drv("WE_ConfirmCodeID") = DBNull.Value
                        End If
                        If grdSeasons.Item(iCtr, 7) <> -1 Then
                            drv("WD_CXLCodeID") = CStr(grdSeasons.Item(iCtr, 7))
                        Else
                            drv("WD_CXLCodeID") = DBNull.Value
                        End If
                        If grdSeasons.Item(iCtr, 8) <> -1 Then
                            drv("WE_CXLCodeID") = CStr(grdSeasons.Item(iCtr, 8))
                        Else
                            drv("WE_CXLCodeID") = DBNull.Value
                        End If
                        If CInt(grdSeasons.Item(iCtr, 9)) = 1 Then
                            drv("Reopen") = 1
                        Else
                            drv("Reopen") = 0
                        End If

                        drv.EndEdit()
                        bChanged = True
                        sTempCommand = Format(CType(grdSeasons.Item(iCtr, 1), DateTime), "MM\/dd\/yy") & "~" & Format(CType(grdSeasons.Item(iCtr, 2), DateTime), "MM\/dd\/yy") & "~0~RACK"
                        m_aCmdList.Insert(0, New Business.ComboArray(sTempCommand, enumCommands.EZYSaveSeason))
                    Next drv
                End If
            End If
            'reset identifier
            grdSeasons.Item(iCtr, 10) = False
            iCtr += 1
        Loop
        ' UpdateTable runs only when at least one row was added or edited. AcceptChanges
        ' afterwards marks the local rows as unchanged.
        If bChanged Then
            Business.EZ_Yield.UpdateTable(dtSETemp)
            dtSETemp.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Saves the flagged room-type rows of the current season. It is called before the selection
    ''' moves to another season, so m_iSelectedSeasonID and the season dates still belong to the
    ''' rows in grdILRT.
    ''' </summary>
    Private Sub ApplyRoomTypes()
        Dim drMain As DataRow
        Dim dtRmType As New DataTable
        Dim drv As DataRowView
        Dim bChanged As Boolean = False
        Dim dvFind As DataView

        Dim i As Integer = 1
        ' A season ID of zero or -1 (no season, or an unsaved one) skips everything and leaves the
        ' grid flags as they are.
        If m_iSelectedSeasonID > 0 Then
            dtRmType = Business.EZ_Yield.GetCutoffBySeason(m_iSelectedSeasonID)
            Do While i < grdILRT.Rows.Count
                If grdILRT.Item(i, 5) Then
                    ' The command holds the season dates as MM/dd/yy, then the room type name from
                    ' column 1, all joined by tildes with a trailing tilde.
                    Dim sTempCommand As String = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & CStr(grdILRT.Item(i, 1)) & "~"
                    m_aCmdList.Insert(0, New Business.ComboArray(sTempCommand, enumCommands.EZYSaveSeason))
                    ' Column 4 holds the cutoff ID that PopulateRoomTypes loaded. Matching rows of
                    ' the GetCutoffBySeason table take the edited cutoff and threshold.
                    If CInt(grdILRT.Item(i, 4)) <> -1 Then 'we have a cutoff code from the database
                        dvFind = New DataView(dtRmType, "EY_CutoffID=" & CStr(grdILRT.Item(i, 4)), "EY_CutoffID", DataViewRowState.CurrentRows)

                        For Each drv In dvFind
                            drv.BeginEdit()
                            drv("RTCutoff") = CInt(grdILRT.Item(i, 3))
                            drv("Threshold") = CInt(grdILRT.Item(i, 6))
                            drv.EndEdit()
                            bChanged = True
                        Next drv
                    Else
                        ' Without a cutoff ID, a new cutoff row is added for this season, with the
                        ' hidden room type ID in column 0 mapped through GetVMRoomTypeID.
                        drMain = dtRmType.NewRow
                        drMain("VM_RoomTypeID") = Business.EZ_Yield.GetVMRoomTypeID(CInt(grdILRT.Item(i, 0)))
                        drMain("EY_SeasonID") = m_iSelectedSeasonID
                        drMain("RTCutoff") = CInt(grdILRT.Item(i, 3))
                        drMain("Threshold") = CInt(grdILRT.Item(i, 6))
                        dtRmType.Rows.Add(drMain)
                        bChanged = True
                    End If
                    grdILRT.Item(i, 5) = False
                End If
                ' Each row's flag ends False whether or not it was saved, so a later call does not
                ' save it again.
                grdILRT.Item(i, 5) = False
                i += 1
            Loop
            ' As with seasons, the table is sent only if some row was edited or added, then marked
            ' unchanged.
            If bChanged Then
                Business.EZ_Yield.UpdateTable(dtRmType)
                dtRmType.AcceptChanges()
            End If
        End If
    End Sub
End Class
