' Handles the season grid and the room-type cutoff grid on this form. Selecting a season row saves
' pending edits, copies that season's IDs into member fields and rebuilds the room-type grid for
' it. ApplySeasons and ApplyRoomTypes walk their grids and turn rows flagged as changed into new
' or edited rows of a DataTable fetched through Pegasus. They send that table to
' Pegasus.UpdateTable and put one criteria string per changed row at the front of m_aCmdList. The
' selection handler acts only while bFormLoaded is True, and PopulateRoomTypes clears that flag
' during a rebuild and restores it afterwards; in both grids row 0 is the header and -1 marks an
' ID with no stored value.
Option Compare Text

#Region " Imports "

Imports BelroVan.Business
Imports C1.Win.C1FlexGrid

#End Region

Partial Public Class frm_PG_SetIntAcc
    Inherits System.Windows.Forms.Form

#Region " Declarations "

#End Region

    ''' <summary>
    ''' Runs before the selection moves; e.NewRange.r2 is the bottom row of the range being selected
    ''' and e.OldRange.r2 the bottom row of the one being left.
    ''' </summary>
    Private Sub grdSeasons_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdSeasons.BeforeRowColChange

        If bFormLoaded Then

            ' Stored before any branch is chosen, so it follows the target row even when nothing
            ' else below runs.
            m_RowSeason = e.NewRange.r2

            ' On first initialisation the first data row (row 1) becomes the current season,
            ' whatever row is being selected.
            If m_bFirstInit AndAlso mdtSeasons.Rows.Count > 0 Then

                ' Column 0 holds the PG season ID, and columns 11 to 15 the VM season ID and the
                ' four confirm and CXL IDs; each cell must convert to Int32, or CType throws.
                m_iSelectedSeasonID = CType(grdSeasons.Item(1, 0), Int32)
                m_iSelectedVMSeasonID = CType(grdSeasons.Item(1, 11), Int32)
                m_iWDConfirmID = CType(grdSeasons.Item(1, 12), Int32)
                m_iWEConfirmID = CType(grdSeasons.Item(1, 13), Int32)
                m_iWDCXLID = CType(grdSeasons.Item(1, 14), Int32)
                m_iWECXLID = CType(grdSeasons.Item(1, 15), Int32)
                m_iSelected_GRRTID = -1
                m_iSelected_VMRTID = -1
                m_LastAllocRowChanged = -1

                PopulateRoomTypes()

            ElseIf e.OldRange.r2 <> e.NewRange.r2 And grdSeasons.Rows.Count > 1 Then

                ' Row 0 is the fixed header, so only r2 > 0 is a data row; selecting the header
                ' goes to the Else branch, which resets the selection state.
                If e.NewRange.r2 > 0 Then

                    ' Column 0 is -1 for a season row not yet saved; reselecting the season
                    ' already current matches neither condition and changes nothing.
                    If m_iSelectedSeasonID <> CType(grdSeasons.Item(e.NewRange.r2, 0), Int32) AndAlso CType(grdSeasons.Item(e.NewRange.r2, 0), Int32) <> -1 Then 'NOT New

                        ' Pending edits are saved before the member fields change, because
                        ' ApplyRoomTypes writes against m_iSelectedSeasonID and the stored season
                        ' dates; swapping the order would file the old season's cutoffs under the
                        ' new season.
                        ApplyDiscounts()
                        ApplyRoomTypes()
                        m_iSelectedSeasonID = CType(grdSeasons.Item(e.NewRange.r2, 0), Int32)
                        m_iSelectedVMSeasonID = CType(grdSeasons.Item(e.NewRange.r2, 11), Int32)
                        ' The dates are kept for the criteria strings that ApplyRoomTypes builds
                        ' for this season.
                        m_dSeasonStartDate = CType(grdSeasons.Item(e.NewRange.r2, 1), Date)
                        m_dSeasonEndDate = CType(grdSeasons.Item(e.NewRange.r2, 2), Date)
                        m_iWDConfirmID = CType(grdSeasons.Item(e.NewRange.r2, 12), Int32)
                        m_iWEConfirmID = CType(grdSeasons.Item(e.NewRange.r2, 13), Int32)
                        m_iWDCXLID = CType(grdSeasons.Item(e.NewRange.r2, 14), Int32)
                        m_iWECXLID = CType(grdSeasons.Item(e.NewRange.r2, 15), Int32)
                        m_iSelected_GRRTID = -1
                        m_iSelected_VMRTID = -1

                        PopulateRoomTypes()

                    ElseIf CType(grdSeasons.Item(e.NewRange.r2, 0), Int32) = -1 Then

                        ' The previous season's edits are still saved; then every ID becomes -1
                        ' and the room-type group boxes are hidden, since an unsaved season has no
                        ' room types to edit.
                        ApplyDiscounts()
                        ApplyRoomTypes()
                        m_iSelectedSeasonID = -1
                        m_iSelectedVMSeasonID = -1
                        m_iSelected_GRRTID = -1
                        m_iSelected_VMRTID = -1 'New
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

                    ' Header row selected: no season is current, so all IDs are reset, the group
                    ' boxes are hidden and the room-type grid is emptied.
                    m_iSelectedSeasonID = -1
                    m_iSelectedVMSeasonID = -1
                    m_iSelected_GRRTID = -1
                    m_iSelected_VMRTID = -1
                    m_iWDConfirmID = -1
                    m_iWEConfirmID = -1
                    m_iWDCXLID = -1
                    m_iWECXLID = -1
                    GroupBox5.Visible = False
                    GroupBox6.Visible = False
                    GroupBox5.Enabled = False
                    GroupBox6.Enabled = False

                    grdGRRT.Clear()

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds grdGRRT for m_iSelectedSeasonID and, when the season has room types, selects the
    ''' first one and loads its allocations.
    ''' </summary>
    Private Sub PopulateRoomTypes()

        Dim loopRow As Integer
        Dim bCurrentflag As Boolean
        Dim bInit As Boolean = False

        bCurrentflag = bFormLoaded
        bFormLoaded = bInit
        grdGRRT.Clear()
        ' Column layout: 0 hidden PG_RoomTypeID, 1 room type, 2 total rooms, 3 editable cutoff, 4
        ' hidden CutoffID, 5 hidden Boolean changed flag read by ApplyRoomTypes, 6 editable
        ' threshold.
        grdGRRT.Rows.Count = 2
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
        grdGRRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdGRRT.Cols(2).TextAlign = TextAlignEnum.RightCenter
        grdGRRT.Cols(3).TextAlign = TextAlignEnum.RightCenter
        grdGRRT.Cols(0).DataType = GetType(Integer)
        grdGRRT.Cols(1).DataType = GetType(String)
        grdGRRT.Cols(2).DataType = GetType(Integer)
        grdGRRT.Cols(3).DataType = GetType(Integer)
        grdGRRT.Cols(4).DataType = GetType(Integer)
        grdGRRT.Cols(5).DataType = GetType(Boolean)
        grdGRRT.Cols(6).DataType = GetType(Integer)

        PaintGrid(grdGRRT, 0, 1, 0, grdGRRT.Cols.Count - 1, -1, -1, -1, -1)

        grdGRRT.Cols(1).Width = 64
        grdGRRT.Cols(2).Width = 64
        grdGRRT.Cols(3).Width = 64
        grdGRRT.Cols(6).Width = 75
        ' Captions go into fixed row 0 under the columns they label.
        grdGRRT.Item(0, 1) = m_sMsg_5_UC_VM_RT
        grdGRRT.Item(0, 2) = m_sMsg_5_UC_N_RMS
        grdGRRT.Item(0, 3) = m_sMsg_7_UC_N_CLOSE
        grdGRRT.Item(0, 6) = m_sMsg_9_UC_THRESHOLD

        grdGRRT.AllowSorting = 1
        grdGRRT.ShowSortPosition = 3

        ' With no saved season the grid is left as a header plus one blank row, and the editing
        ' group boxes are hidden and disabled.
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

            ' Every column read in the loop below must be non-null in the returned table, or the
            ' CType conversion throws.
            mdtGRRT = Pegasus.GetPGRoomTypes(m_iSelectedSeasonID)

            loopRow = 0
            ' The grid is cut back to the header and one row is added per table row, so table row
            ' n lands in grid row n+1; three room types give Rows.Count 4.
            grdGRRT.Rows.Count = 1
            bFormLoaded = False
            While loopRow < mdtGRRT.Rows.Count

                grdGRRT.Rows.Add()

                grdGRRT.Item(loopRow + 1, 0) = CType(mdtGRRT.Rows(loopRow).Item("PG_RoomTypeID"), Int32)
                grdGRRT.Item(loopRow + 1, 1) = CType(mdtGRRT.Rows(loopRow).Item("RoomType"), String)
                grdGRRT.Item(loopRow + 1, 2) = CType(mdtGRRT.Rows(loopRow).Item("TotalNumberRooms"), Int32)
                grdGRRT.Item(loopRow + 1, 3) = CType(mdtGRRT.Rows(loopRow).Item("Cutoff"), Int32)
                grdGRRT.Item(loopRow + 1, 4) = CType(mdtGRRT.Rows(loopRow).Item("CutoffID"), Int32)
                ' The changed flag starts False, so freshly loaded rows are not written back by
                ' ApplyRoomTypes until they are flagged.
                grdGRRT.Item(loopRow + 1, 5) = False
                grdGRRT.Item(loopRow + 1, 6) = CType(mdtGRRT.Rows(loopRow).Item("Threshold"), Int32)

                loopRow += 1

            End While

            ' Only when the season has room types does the first one become selected and its
            ' allocations load; with none, both IDs keep the values set before the call.
            If mdtGRRT.Rows.Count > 0 Then
                m_iSelected_GRRTID = CType(mdtGRRT.Rows(0).Item("PG_RoomTypeID"), Int32)
                m_iSelected_VMRTID = CType(mdtGRRT.Rows(0).Item("VM_RoomTypeID"), Int32)

                PopulateAllocations()

            End If

            If Not grdGRRT.Visible Then
                grdGRRT.Visible = True
            End If
            If Not grdGRRT.Enabled Then
                grdGRRT.Enabled = True
            End If

        End If

        bFormLoaded = bCurrentflag

    End Sub

    ''' <summary>
    ''' Writes every season row flagged in column 10 to the database and queues a criteria string
    ''' for each written row.
    ''' </summary>
    Private Sub ApplySeasons()

        Dim dtUpdate As New DataTable
        Dim drSeason As DataRow
        Dim drViewSeason As DataRowView
        Dim iLoopRow As Int32 = 1
        Dim bUpdated As Boolean = False
        Dim vSeasonCriteria As String
        Dim dvUpdate As DataView

        ' One table serves both cases: new seasons are added to it, existing ones are found
        ' through DataView filters on it, and a single UpdateTable call writes both.
        dtUpdate = Pegasus.GetPGSeasonUpdate(0)

        ' Starts at 1 to skip the header row.
        While iLoopRow < grdSeasons.Rows.Count

            ' Column 10 is the changed flag; rows where it is False are skipped.
            If CType(grdSeasons.Item(iLoopRow, 10), Boolean) Then

                If CType(grdSeasons.Item(iLoopRow, 0), Int32) = -1 Then

                    drSeason = dtUpdate.NewRow()

                    ' The new row's SeasonID comes from column 11, the VM season ID, converted to
                    ' String.
                    drSeason.Item("SeasonID") = CType(grdSeasons.Item(iLoopRow, 11), String)
                    ' Column 3 equal to 1 stores a null TierLevelID; otherwise column 4 is used
                    ' only when it holds an Int32 other than -1. Unlike the edit branch, column 3
                    ' is cast without a type check here, so it must hold a number.
                    If CType(grdSeasons.Item(iLoopRow, 3), Int32) = 1 Then
                        drSeason.Item("TierLevelID") = Convert.DBNull
                    ElseIf TypeOf grdSeasons.Item(iLoopRow, 4) Is Int32 Then
                        If CType(grdSeasons.Item(iLoopRow, 4), Int32) <> -1 Then
                            drSeason.Item("TierLevelID") = CType(grdSeasons.Item(iLoopRow, 4), Int32)
                        Else
                            drSeason.Item("TierLevelID") = Convert.DBNull
                        End If
                    Else
                        drSeason.Item("TierLevelID") = Convert.DBNull
                    End If
                    ' A -1 in columns 5 to 8 becomes DBNull; the comparison is late bound on the
                    ' cell's Object value.
                    If grdSeasons.Item(iLoopRow, 5) <> -1 Then
                        drSeason.Item("WD_ConfirmCodeID") = CType(grdSeasons.Item(iLoopRow, 5), String)
                    Else
                        drSeason.Item("WD_ConfirmCodeID") = System.Convert.DBNull
                    End If
                    If grdSeasons.Item(iLoopRow, 6) <> -1 Then
                        drSeason.Item("WE_ConfirmCodeID") = CType(grdSeasons.Item(iLoopRow, 6), String)
                    Else
                        drSeason.Item("WE_ConfirmCodeID") = Convert.DBNull
                    End If
                    If grdSeasons.Item(iLoopRow, 7) <> -1 Then
                        drSeason.Item("WD_CXLCodeID") = CType(grdSeasons.Item(iLoopRow, 7), String)
                    Else
                        drSeason.Item("WD_CXLCodeID") = Convert.DBNull
                    End If
                    If grdSeasons.Item(iLoopRow, 8) <> -1 Then
                        drSeason.Item("WE_CXLCodeID") = CType(grdSeasons.Item(iLoopRow, 8), String)
                    Else
                        drSeason.Item("WE_CXLCodeID") = Convert.DBNull
                    End If

                    ' Reopen is 1 only when column 9 is exactly 1; any other value stores 0.
                    If CType(grdSeasons.Item(iLoopRow, 9), Int32) = 1 Then
                        drSeason.Item("Reopen") = 1
                    Else
                        drSeason.Item("Reopen") = 0
                    End If

                    dtUpdate.Rows.Add(drSeason)

                    bUpdated = True

                    ' Start and end dates are formatted as two-digit month, day and year; the
                    ' escaped slash gives a literal slash whatever the culture's date separator,
                    ' and the pieces are joined by "~" with 0 and RACK.
                    vSeasonCriteria = Format(CType(grdSeasons.Item(iLoopRow, 1), Date), "MM\/dd\/yy") + "~" + Format(CType(grdSeasons.Item(iLoopRow, 2), Date), "MM\/dd\/yy") + "~" + CStr(0) + "~RACK"

                    ' Inserting at index 0 puts each newer string in front, so m_aCmdList ends up
                    ' with the last written grid row first.
                    m_aCmdList.Insert(0, New ComboArray(vSeasonCriteria, 4))

                Else

                    ' Filters the table on this row's PG season ID; if no row matches, the loop
                    ' body never runs, so nothing is written or queued for that grid row.
                    dvUpdate = New DataView(dtUpdate, "PG_SeasonID=" + CStr(grdSeasons.Item(iLoopRow, 0)), "PG_SeasonID", DataViewRowState.CurrentRows)

                    For Each drViewSeason In dvUpdate

                        ' Edits through the DataRowView change the underlying row of dtUpdate,
                        ' which marks it Modified for UpdateTable.
                        drViewSeason.BeginEdit()

                        If TypeOf grdSeasons.Item(iLoopRow, 3) Is Int32 Then
                            If CType(grdSeasons.Item(iLoopRow, 3), Int32) = 1 Then
                                drViewSeason.Item("TierLevelID") = Convert.DBNull
                            ElseIf TypeOf grdSeasons.Item(iLoopRow, 4) Is Int32 Then
                                If CType(grdSeasons.Item(iLoopRow, 4), Int32) <> -1 Then
                                    drViewSeason.Item("TierLevelID") = CType(grdSeasons.Item(iLoopRow, 4), Int32)
                                Else
                                    drViewSeason.Item("TierLevelID") = Convert.DBNull
                                End If
                            Else
                                drViewSeason.Item("TierLevelID") = Convert.DBNull
                            End If
                        Else
                            drViewSeason.Item("TierLevelID") = Convert.DBNull
                        End If
                        If grdSeasons.Item(iLoopRow, 5) <> -1 Then
                            drViewSeason.Item("WD_ConfirmCodeID") = CType(grdSeasons.Item(iLoopRow, 5), String)
                        Else
                            drViewSeason.Item("WD_ConfirmCodeID") = System.Convert.DBNull
                        End If
                        If grdSeasons.Item(iLoopRow, 6) <> -1 Then
                            drViewSeason.Item("WE_ConfirmCodeID") = CType(grdSeasons.Item(iLoopRow, 6), String)
                        Else
                            drViewSeason.Item("WE_ConfirmCodeID") = Convert.DBNull
                        End If
                        If grdSeasons.Item(iLoopRow, 7) <> -1 Then
                            drViewSeason.Item("WD_CXLCodeID") = CType(grdSeasons.Item(iLoopRow, 7), String)
                        Else
                            drViewSeason.Item("WD_CXLCodeID") = Convert.DBNull
                        End If
                        If grdSeasons.Item(iLoopRow, 8) <> -1 Then
                            drViewSeason.Item("WE_CXLCodeID") = CType(grdSeasons.Item(iLoopRow, 8), String)
                        Else
                            drViewSeason.Item("WE_CXLCodeID") = Convert.DBNull
                        End If
                        If CType(grdSeasons.Item(iLoopRow, 9), Int32) = 1 Then
                            drViewSeason.Item("Reopen") = 1
                        Else
                            drViewSeason.Item("Reopen") = 0
                        End If
                        drViewSeason.EndEdit()

                        bUpdated = True

                        vSeasonCriteria = Format(CType(grdSeasons.Item(iLoopRow, 1), Date), "MM\/dd\/yy") + "~" + Format(CType(grdSeasons.Item(iLoopRow, 2), Date), "MM\/dd\/yy") + "~" + CStr(0) + "~RACK"
                        m_aCmdList.Insert(0, New ComboArray(vSeasonCriteria, 4))

                    Next

                End If

            End If

            iLoopRow += 1
        End While

        ' The database is called only when at least one row was added or edited; AcceptChanges
        ' then marks the table's rows as unchanged.
        If bUpdated Then

            Pegasus.UpdateTable(dtUpdate)
            dtUpdate.AcceptChanges()

        End If

        ' The changed flag is cleared for every row only once UpdateTable has run, so edits
        ' that were not written are picked up again by a later call.
        For iLoopRow = 1 To grdSeasons.Rows.Count - 1
            grdSeasons.Item(iLoopRow, 10) = False
        Next

    End Sub

    ''' <summary>
    ''' Writes the flagged cutoff and threshold values of the current season's room types, adding
    ''' cutoff rows where none exist yet.
    ''' </summary>
    Private Sub ApplyRoomTypes()

        Dim dtUpdate As New DataTable
        Dim drSeason As DataRow
        Dim iLoopRow As Int32 = 1
        Dim bUpdated As Boolean = False
        Dim dvUpdate As DataView

        ' Only a saved season (ID above 0) is written; for -1 the grid is not read and its flags
        ' are left as they are.
        If m_iSelectedSeasonID > 0 Then

            dtUpdate = Pegasus.GetCutoffBySeason(m_iSelectedSeasonID)


            While iLoopRow < grdGRRT.Rows.Count

                If CType(grdGRRT.Item(iLoopRow, 5), Boolean) Then

                    Dim vSeasonRTCriteria As String
                    ' Start date, end date and room type joined by "~" with a trailing "~"; it is
                    ' queued for every flagged row, even when no cutoff row matches below.
                    vSeasonRTCriteria = Format(m_dSeasonStartDate, "MM\/dd\/yy") + "~" + Format(m_dSeasonEndDate, "MM\/dd\/yy") + "~" + CType(grdGRRT.Item(iLoopRow, 1), String) + "~"
                    m_aCmdList.Insert(0, New ComboArray(vSeasonRTCriteria, 4))

                    ' Column 4 holds the PG cutoff ID; -1 means the room type has no cutoff row
                    ' yet, so the Else branch adds one.
                    If CType(grdGRRT.Item(iLoopRow, 4), Int32) <> -1 Then

                        dvUpdate = New DataView(dtUpdate, "PG_CutoffID=" + CStr(grdGRRT.Item(iLoopRow, 4)), "PG_CutoffID", DataViewRowState.CurrentRows)

                        For Each drView As DataRowView In dvUpdate

                            drView.BeginEdit()

                            ' Only RTCutoff and Threshold change on an existing cutoff row.
                            drView.Item("RTCutoff") = CType(grdGRRT.Item(iLoopRow, 3), Int32)

                            drView.Item("Threshold") = CType(grdGRRT.Item(iLoopRow, 6), Int32)


                            drView.EndEdit()

                            bUpdated = True

                        Next

                    Else

                        drSeason = dtUpdate.NewRow()

                        ' The new cutoff row is linked to the VM room type looked up from the PG
                        ' room type ID in column 0, and to the current season.
                        drSeason.Item("VM_RoomTypeID") = Pegasus.GetVMRoomTypeID(CType(grdGRRT.Item(iLoopRow, 0), Int32))
                        drSeason.Item("PG_SeasonID") = m_iSelectedSeasonID
                        drSeason.Item("RTCutoff") = CType(grdGRRT.Item(iLoopRow, 3), Int32)
                        drSeason.Item("Threshold") = CType(grdGRRT.Item(iLoopRow, 6), Int32)

                        dtUpdate.Rows.Add(drSeason)

                        bUpdated = True

                    End If

                End If

                iLoopRow += 1
            End While

            ' As in ApplySeasons, UpdateTable runs only when some row was added or edited, and
            ' AcceptChanges then marks the rows as unchanged.
            If bUpdated Then

                Pegasus.UpdateTable(dtUpdate)
                dtUpdate.AcceptChanges()

            End If

            ' As in ApplySeasons, the flags are cleared only once UpdateTable has run.
            For iLoopRow = 1 To grdGRRT.Rows.Count - 1
                grdGRRT.Item(iLoopRow, 5) = False
            Next

        End If

    End Sub

End Class
