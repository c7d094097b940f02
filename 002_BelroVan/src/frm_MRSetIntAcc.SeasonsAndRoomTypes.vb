' Keeps the form's season grid and room-type grid in step, and writes their edits back through
' MakeRes. Moving the season grid's selection first saves pending room-type and discount edits for
' the season still held in the m_ fields. It then copies the new row's IDs and dates into those
' fields and rebuilds the room-type grid, which selects its first room type and loads its
' allocations. Both grids carry a Boolean flag column (10 in grdSeasons, 5 in grdMRRT), and the
' Apply methods write only rows whose flag is True, queue a date-keyed entry at the front of
' m_aCmdList for each, and clear the flags. bFormLoaded gates the selection handler and is held
' False while the room-type grid is rebuilt.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Partial Public Class frm_MRSetIntAcc
    Inherits System.Windows.Forms.Form

#Region "Form Functions"
    ''' <summary>
    ''' Runs before the season grid's selection moves, so e.OldRange still names the row being left
    ''' and e.NewRange the target row; row 0 is the header. Nothing happens until bFormLoaded is
    ''' True.
    ''' </summary>
    Private Sub grdSeasons_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdSeasons.BeforeRowColChange
        If bFormLoaded = True Then
            m_RowSeason = e.NewRange.r2
            'Save any changes made on the prior grid
            If m_bFirstInit = True AndAlso mdtSeasons.Rows.Count > 0 Then
                ' First-initialisation pass: the selection is taken from data row 1. Column 0
                ' holds the MR season ID, column 11 the VM season ID, and columns 12 to 15 the
                ' values copied into m_iWDConfirmID, m_iWEConfirmID, m_iWDCXLID and m_iWECXLID.
                m_iSelectedSeasonID = CInt(grdSeasons(1, 0)) 'added this line for new season, put in season id
                m_iSelectedVMSeasonID = CInt(grdSeasons(1, 11))
                m_iWDConfirmID = CInt(grdSeasons(1, 12))
                m_iWEConfirmID = CInt(grdSeasons(1, 13))
                m_iWDCXLID = CInt(grdSeasons(1, 14))
                m_iWECXLID = CInt(grdSeasons(1, 15))
                ' -1 means no room type or allocation row is chosen yet; PopulateRoomTypes then
                ' picks the first room type if the season has any.
                m_iSelected_MRRTID = -1
                m_iSelected_VMRTID = -1
                m_LastAllocRowChanged = -1
                PopulateRoomTypes()
            ElseIf e.OldRange.r2 <> e.NewRange.r2 And grdSeasons.Rows.Count > 1 Then
                ' Reached only when the row really changes and the grid has at least one data row
                ' below the header.
                If e.NewRange.r2 > 0 Then
                    'GRID.Row > 0 then for allow changing tier level while movign around grid
                    If Not m_iSelectedSeasonID = CInt(grdSeasons(e.NewRange.r2, 0)) AndAlso CInt(grdSeasons(e.NewRange.r2, 0)) <> -1 Then
                        ' Pending edits are saved before the m_ fields are overwritten.
                        ' ApplyRoomTypes writes against m_iSelectedSeasonID and builds its command
                        ' key from m_dSeasonStartDate and m_dSeasonEndDate, so reversing the order
                        ' would file the old season's edits under the new one. Moving within the
                        ' same season skips all of this.
                        ApplyDiscounts()
                        ApplyRoomTypes()
                        m_iSelectedSeasonID = CInt(grdSeasons(e.NewRange.r2, 0))
                        m_iSelectedVMSeasonID = CInt(grdSeasons(e.NewRange.r2, 11))
                        m_dSeasonStartDate = CDate(grdSeasons(e.NewRange.r2, 1))
                        m_dSeasonEndDate = CDate(grdSeasons(e.NewRange.r2, 2))
                        m_iWDConfirmID = CInt(grdSeasons(e.NewRange.r2, 12))
                        m_iWEConfirmID = CInt(grdSeasons(e.NewRange.r2, 13))
                        m_iWDCXLID = CInt(grdSeasons(e.NewRange.r2, 14))
                        m_iWECXLID = CInt(grdSeasons(e.NewRange.r2, 15))
                        m_iSelected_MRRTID = -1
                        m_iSelected_VMRTID = -1
                        PopulateRoomTypes()
                    ElseIf CInt(grdSeasons(e.NewRange.r2, 0)) = -1 Then
                        ' A season ID of -1 marks a grid row not yet saved. Edits for the season
                        ' being left are still applied, but the new row has no room types to show,
                        ' so every selection field is reset to -1 and both group boxes are hidden
                        ' and disabled.
                        ApplyDiscounts()
                        ApplyRoomTypes()
                        m_iSelectedSeasonID = -1
                        m_iSelectedVMSeasonID = -1
                        m_iSelected_MRRTID = -1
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
                    ' Target is the header row (r2 = 0): every selection is reset and the
                    ' room-type grid is emptied; no Apply call is made on this path.
                    m_iSelectedSeasonID = -1
                    m_iSelectedVMSeasonID = -1
                    m_iSelected_MRRTID = -1
                    m_iSelected_VMRTID = -1
                    m_iWDConfirmID = -1
                    m_iWEConfirmID = -1
                    m_iWDCXLID = -1
                    m_iWECXLID = -1
                    GroupBox5.Visible = False
                    GroupBox6.Visible = False
                    GroupBox5.Enabled = False
                    GroupBox6.Enabled = False
                    grdMRRT.Clear(ClearFlags.All)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds grdMRRT for m_iSelectedSeasonID. Column 0 holds MR_RoomTypeID, 1 the room type
    ''' name, 2 the total rooms, 3 the cutoff, 4 the CutoffID (ApplyRoomTypes inserts a new cutoff
    ''' row when it is -1), 5 the Boolean change flag and 6 the threshold. Only columns 3 and 6 are
    ''' editable.
    ''' </summary>
    Private Sub PopulateRoomTypes()
        Dim iRTCtr As Integer
        Dim bLoaded As Boolean

        ' bFormLoaded is saved and forced False so that handlers testing it, such as the season
        ' grid's BeforeRowColChange, do nothing while the grid is cleared and refilled. The saved
        ' value is restored at the end.
        bLoaded = bFormLoaded
        bFormLoaded = False

        grdMRRT.Clear(ClearFlags.All)
        ' Rows are filled from row 1 while each pass appends one more row. The fill below starts
        ' again from the header alone, so no blank row follows the last room type.
        grdMRRT.Rows.Count = 2

        'Set col properties
        'Hidden Cols
        grdMRRT.Cols(0).AllowEditing = False
        grdMRRT.Cols(0).Visible = False

        'load cols
        grdMRRT.Cols(1).AllowEditing = False
        grdMRRT.Cols(2).Visible = True
        grdMRRT.Cols(2).AllowEditing = False
        grdMRRT.Cols(3).Visible = True
        grdMRRT.Cols(3).AllowEditing = True
        grdMRRT.Cols(4).Visible = False
        grdMRRT.Cols(4).AllowEditing = False
        grdMRRT.Cols(5).Visible = False
        grdMRRT.Cols(5).AllowEditing = False
        grdMRRT.Cols(6).Visible = True
        grdMRRT.Cols(6).AllowEditing = True

        grdMRRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter

        grdMRRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdMRRT.Cols(2).TextAlign = TextAlignEnum.RightCenter
        grdMRRT.Cols(3).TextAlign = TextAlignEnum.RightCenter

        'Col Types
        grdMRRT.Cols(0).DataType = GetType(Integer)
        grdMRRT.Cols(1).DataType = GetType(String)
        grdMRRT.Cols(2).DataType = GetType(Integer)
        grdMRRT.Cols(3).DataType = GetType(Integer)
        grdMRRT.Cols(4).DataType = GetType(Integer)
        grdMRRT.Cols(5).DataType = GetType(Boolean)
        grdMRRT.Cols(6).DataType = GetType(Integer)


        PaintGrid(Me.grdMRRT, 0, 1, 0, Me.grdMRRT.Cols.Count - 1, -1, -1, -1, -1)
        grdMRRT.Cols(1).Width = 64
        grdMRRT.Cols(2).Width = 64
        grdMRRT.Cols(3).Width = 64
        grdMRRT.Cols(6).Width = 75
        ' Header captions come from message fields; the hidden columns 4 and 5 get none.
        grdMRRT(0, 1) = m_sMsg_5_UC_VM_RT
        grdMRRT(0, 2) = m_sMsg_5_UC_N_RMS
        grdMRRT(0, 3) = m_sMsg_7_UC_N_CLOSE
        grdMRRT(0, 6) = m_sMsg_9_UC_THRESHOLD
        grdMRRT.AllowSorting = AllowSortingEnum.Free
        grdMRRT.ShowSortPosition = ShowSortPositionEnum.Alignment

        ' With no saved season (-1), the grid keeps only its header and column setup, and the
        ' group boxes stay hidden.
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
            mdtMRRT = MakeRes.GetMRRoomTypes(m_iSelectedSeasonID)

            iRTCtr = 0
            ' Example: three room types leave Rows.Count at 4, with data in rows 1 to 3, each at
            ' its table index plus one.
            grdMRRT.Rows.Count = 1
            bFormLoaded = False
            While iRTCtr < mdtMRRT.Rows.Count
                grdMRRT.Rows.Add()
                grdMRRT(iRTCtr + 1, 0) = CInt(mdtMRRT.Rows(iRTCtr)("MR_RoomTypeID"))
                grdMRRT(iRTCtr + 1, 1) = CStr(mdtMRRT.Rows(iRTCtr)("RoomType"))
                grdMRRT(iRTCtr + 1, 2) = CInt(mdtMRRT.Rows(iRTCtr)("TotalNumberRooms"))
                grdMRRT(iRTCtr + 1, 3) = CInt(mdtMRRT.Rows(iRTCtr)("Cutoff"))
                grdMRRT(iRTCtr + 1, 4) = CInt(mdtMRRT.Rows(iRTCtr)("CutoffID"))
                ' Every freshly loaded row starts unflagged, so ApplyRoomTypes writes nothing for
                ' it until its column 5 is set True.
                grdMRRT(iRTCtr + 1, 5) = False
                grdMRRT(iRTCtr + 1, 6) = CInt(mdtMRRT.Rows(iRTCtr)("Threshold"))

                iRTCtr += 1
            End While

            ' The first room type becomes the current one and its allocations load at once. An
            ' empty season leaves both IDs at -1, as the season grid handler sets them before
            ' calling here.
            If mdtMRRT.Rows.Count > 0 Then
                m_iSelected_MRRTID = CInt(mdtMRRT.Rows(0)("MR_RoomTypeID"))
                m_iSelected_VMRTID = CInt(mdtMRRT.Rows(0)("VM_RoomTypeID"))
                PopulateAllocations()
            End If
            If grdMRRT.Visible = False Then
                grdMRRT.Visible = True
            End If
            If grdMRRT.Enabled = False Then
                grdMRRT.Enabled = True
            End If
        End If
        bFormLoaded = bLoaded
    End Sub
    ''' <summary>
    ''' Writes every flagged season grid row through one table from MakeRes.GetMRSeasonUpdate(0).
    ''' Rows with season ID -1 become new table rows; the rest edit the table rows whose MR_SeasonID
    ''' matches. Columns 1 and 2 hold the start and end dates, 3 and 4 decide the tier level, 5 to 8
    ''' hold the four code IDs and 9 holds the reopen flag.
    ''' </summary>
    Private Sub ApplySeasons()
        Dim dt As New DataTable
        Dim row As DataRow
        Dim rowView As DataRowView
        Dim i As Integer = 1
        Dim bUpdates As Boolean = False
        Dim sIndex As String

        dt = MakeRes.GetMRSeasonUpdate(0)

        While i < grdSeasons.Rows.Count
            If CBool(grdSeasons(i, 10)) = True Then

                If CInt(grdSeasons(i, 0)) = -1 Then
                    row = dt.NewRow()
                    ' A new row carries the VM season ID from column 11 as SeasonID, since its
                    ' column 0 is -1.
                    row("SeasonID") = CStr(grdSeasons(i, 11))
                    ' Column 3 equal to 1 stores no tier level whatever column 4 holds. Otherwise
                    ' column 4 is the tier ID, and -1 is also stored as DBNull. The four code
                    ' columns below follow the same rule: -1 becomes DBNull.
                    If CInt(grdSeasons(i, 3)) = 1 Then
                        row("TierLevelID") = Convert.DBNull
                    ElseIf CInt(grdSeasons(i, 4)) <> -1 Then
                        row("TierLevelID") = CInt(grdSeasons(i, 4))
                    Else
                        row("TierLevelID") = Convert.DBNull
                    End If

                    If Not grdSeasons(i, 5) = -1 Then
                        row("WD_ConfirmCodeID") = CStr(grdSeasons(i, 5))
                    Else
                        row("WD_ConfirmCodeID") = Convert.DBNull
                    End If

                    If Not grdSeasons(i, 6) = -1 Then
                        row("WE_ConfirmCodeID") = CStr(grdSeasons(i, 6))
                    Else
                        row("WE_ConfirmCodeID") = Convert.DBNull
                    End If

                    If Not grdSeasons(i, 7) = -1 Then
                        row("WD_CXLCodeID") = CStr(grdSeasons(i, 7))
                    Else
                        row("WD_CXLCodeID") = Convert.DBNull
                    End If

                    If Not grdSeasons(i, 8) = -1 Then
                        row("WE_CXLCodeID") = CStr(grdSeasons(i, 8))
                    Else
                        row("WE_CXLCodeID") = Convert.DBNull
                    End If

                    If CInt(grdSeasons(i, 9)) = 1 Then
                        row("Reopen") = 1
                    Else
                        row("Reopen") = 0
                    End If

                    dt.Rows.Add(row)
                    bUpdates = True
                    ' Key format is start~end~0~RACK, with dates as MM/dd/yy. The escaped slash
                    ' keeps a literal / whatever the culture's date separator is. The 0 sits where
                    ' ApplyRoomTypes puts a room type name, and Insert(0) puts the newest entry
                    ' first.
                    sIndex = Format(CDate(grdSeasons(i, 1)), "MM\/dd\/yy") & "~" & Format(CDate(grdSeasons(i, 2)), "MM\/dd\/yy") & "~0~RACK"
                    m_aCmdList.Insert(0, New Business.ComboArray(sIndex, 4))
                Else
                    ' An existing season may match several table rows; each gets the same edits
                    ' and queues its own command entry, while no match edits nothing and queues
                    ' nothing.
                    Dim view As New DataView(dt, "MR_SeasonID=" & CStr(grdSeasons(i, 0)), "MR_SeasonID", DataViewRowState.CurrentRows)
                    For Each rowView In view

                        rowView.BeginEdit()

                        If CInt(grdSeasons(i, 3)) = 1 Then
                            rowView("TierLevelID") = Convert.DBNull
                        ElseIf CInt(grdSeasons(i, 4)) <> -1 Then
                            rowView("TierLevelID") = CInt(grdSeasons(i, 4))
                        Else
                            rowView("TierLevelID") = Convert.DBNull
                        End If

                        If Not grdSeasons(i, 5) = -1 Then
                            rowView("WD_ConfirmCodeID") = CStr(grdSeasons(i, 5))
                        Else
                            rowView("WD_ConfirmCodeID") = Convert.DBNull
                        End If

                        If Not grdSeasons(i, 6) = -1 Then
                            rowView("WE_ConfirmCodeID") = CStr(grdSeasons(i, 6))
                        Else
                            rowView("WE_ConfirmCodeID") = Convert.DBNull
                        End If

                        If Not grdSeasons(i, 7) = -1 Then
                            rowView("WD_CXLCodeID") = CStr(grdSeasons(i, 7))
                        Else
                            rowView("WD_CXLCodeID") = Convert.DBNull
                        End If

                        If Not grdSeasons(i, 8) = -1 Then
                            rowView("WE_CXLCodeID") = CStr(grdSeasons(i, 8))
                        Else
                            rowView("WE_CXLCodeID") = Convert.DBNull
                        End If

                        If CInt(grdSeasons(i, 9)) = 1 Then
                            rowView("Reopen") = 1
                        Else
                            rowView("Reopen") = 0
                        End If

                        rowView.EndEdit()
                        bUpdates = True

                        sIndex = Format(CDate(grdSeasons(i, 1)), "MM\/dd\/yy") & "~" & Format(CDate(grdSeasons(i, 2)), "MM\/dd\/yy") & "~0~RACK"
                        m_aCmdList.Insert(0, New Business.ComboArray(sIndex, 4))
                    Next
                End If
            End If
            ' The flag is cleared on every row, flagged or not, before the table is saved.
            grdSeasons(i, 10) = False
            i += 1
        End While

        ' UpdateTable is called only if something changed; AcceptChanges then resets the table's
        ' row states to Unchanged.
        If bUpdates Then
            MakeRes.UpdateTable(dt)
            dt.AcceptChanges()
        End If
    End Sub
    ''' <summary>
    ''' Saves flagged room-type rows of the current season into its cutoff table. A row with a
    ''' CutoffID edits the matching cutoff rows' RTCutoff and Threshold, and a row with CutoffID -1
    ''' adds a new cutoff row. It must run while m_iSelectedSeasonID and the season dates still
    ''' describe the season shown in grdMRRT.
    ''' </summary>
    Private Sub ApplyRoomTypes()
        Dim dtCutoffs As New DataTable
        Dim row As DataRow
        Dim rowView As DataRowView
        Dim i As Integer
        Dim bUpdates As Boolean
        Dim sIndex As String

        i = 1
        bUpdates = False
        ' For an unsaved (-1) or zero season ID, nothing is written and the flags are left as they
        ' are.
        If m_iSelectedSeasonID > 0 Then
            dtCutoffs = MakeRes.GetCutoffBySeason(m_iSelectedSeasonID)

            While i < Me.grdMRRT.Rows.Count

                If CBool(grdMRRT(i, 5)) Then
                    'Update record
                    sIndex = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" _
                        & CStr(grdMRRT(i, 1)) & "~RACK"
                    ' The entry is queued before the write, even if the cutoff filter later
                    ' matches no row. The third key field is the room type name, so a row named
                    ' DBL gives start~end~DBL~RACK.
                    m_aCmdList.Insert(0, New Business.ComboArray(sIndex, 4))

                    If CInt(grdMRRT(i, 4)) <> -1 Then
                        Dim view As New DataView(dtCutoffs, "MR_CutoffID=" & CStr(grdMRRT(i, 4)), "MR_CutoffID", DataViewRowState.CurrentRows)

                        For Each rowView In view
                            rowView.BeginEdit()
                            rowView("RTCutoff") = CInt(grdMRRT(i, 3))
                            rowView("Threshold") = CInt(grdMRRT(i, 6))
                            rowView.EndEdit()
                            bUpdates = True
                        Next
                    Else
                        row = dtCutoffs.NewRow
                        ' The cutoff row is keyed by VM room type, so the grid's MR_RoomTypeID
                        ' from column 0 is translated through MakeRes.
                        row("VM_RoomTypeID") = MakeRes.GetVMRoomTypeID(CInt(Me.grdMRRT(i, 0)))
                        row("MR_SeasonID") = m_iSelectedSeasonID
                        row("RTCutoff") = CInt(grdMRRT(i, 3))
                        row("Threshold") = CInt(grdMRRT(i, 6))
                        dtCutoffs.Rows.Add(row)
                        bUpdates = True
                    End If

                    grdMRRT(i, 5) = False
                End If

                ' Cleared again outside the If, so every row ends unflagged.
                grdMRRT(i, 5) = False

                i += 1
            End While

            ' One UpdateTable call covers all inserts and edits; AcceptChanges afterwards resets
            ' the row states to Unchanged.
            If bUpdates Then
                MakeRes.UpdateTable(dtCutoffs)
                dtCutoffs.AcceptChanges()
            End If
        End If

    End Sub
#End Region

End Class
