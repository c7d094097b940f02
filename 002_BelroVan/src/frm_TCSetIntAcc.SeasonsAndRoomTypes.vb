' Keeps a seasons grid, a room-type cutoff grid and a set of m_ selection fields in step, and
' writes grid edits back through TravelClick. When the user moves to another season row, the
' row-change handler first saves pending work for the season being left (ApplyDiscounts,
' ApplyRoomTypes). It then copies the new row's IDs and dates into the m_ fields and rebuilds
' grdTCRT with PopulateRoomTypes, which also loads allocations for the first room type. Edited
' rows are marked by boolean flag columns (column 10 in grdSeasons, column 5 in grdTCRT), which
' ApplySeasons and ApplyRoomTypes turn into inserted or updated DataTable rows and then clear.
' Each saved row also pushes a tilde-joined command string onto the front of m_aCmdList.
Option Compare Text
Option Explicit On
Imports BelroVan.Business

Partial Public Class frm_TCSetIntAcc
    Inherits System.Windows.Forms.Form

    'Added for Seasons

    Private Sub grdSeasons_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdSeasons.BeforeRowColChange
        'When switching rows in the grid - it is possible that the grid is in the middle of being loaded
        'or the user is creating a new record (in that case grid value shows -1) - in this case - apply the working value
        'to the grid

        If bFormLoaded = True Then
            ' m_RowSeason records the row being entered, whichever branch runs below.
            m_RowSeason = e.NewRange.r2
            ' On first initialisation the state is taken from data row 1, the first row under the
            ' header, not from the row being entered; nothing pending is applied and the method
            ' exits early. m_bFirstInit is not cleared here, so this path repeats while it stays
            ' True.
            If m_bFirstInit AndAlso mdtSeasons.Rows.Count > 0 Then
                m_iSelectedSeasonID = grdSeasons(1, 0)
                m_iSelectedVMSeasonID = grdSeasons(1, 11)
                m_iWDConfirmID = grdSeasons(1, 12)
                m_iWEConfirmID = grdSeasons(1, 13)
                m_iWDCXLID = grdSeasons(1, 14)
                m_iWECXLID = grdSeasons(1, 15)
                ' -1 means no room type is selected; PopulateRoomTypes selects the first one if
                ' the season has any.
                m_iSelected_TCRTID = -1
                m_iSelected_VMRTID = -1
                m_LastAllocRowChanged = -1
                PopulateRoomTypes()
                Exit Sub
            End If
            ' Acts only on a real row change and only when the grid has at least one data row
            ' (Rows.Count of 1 means header only). `And` evaluates both sides.
            If e.OldRange.r2 <> e.NewRange.r2 And grdSeasons.Rows.Count > 1 Then
                ' Row 0 is the fixed header; entering it is handled by the final Else, which
                ' clears the whole selection.
                If e.NewRange.r2 > 0 Then
                    ' Re-entering the already selected season does nothing; a new unsaved row (ID
                    ' -1) goes to the ElseIf instead.
                    If m_iSelectedSeasonID <> CInt(grdSeasons(e.NewRange.r2, 0)) AndAlso CInt(grdSeasons(e.NewRange.r2, 0)) <> -1 Then
                        ' Both Apply calls must run before the fields below change, because
                        ' ApplyRoomTypes reads m_iSelectedSeasonID, the season dates and the rows
                        ' still in grdTCRT, which at this point all describe the season being
                        ' left.
                        ApplyDiscounts() 'apply working value
                        ApplyRoomTypes() 'apply roomtype cutoffs
                        m_iSelectedSeasonID = grdSeasons(e.NewRange.r2, 0)
                        m_iSelectedVMSeasonID = grdSeasons(e.NewRange.r2, 11)
                        ' These dates feed the command strings that ApplyRoomTypes builds on the
                        ' next switch.
                        m_dSeasonStartDate = CDate(grdSeasons(e.NewRange.r2, 1))
                        m_dSeasonEndDate = CDate(grdSeasons(e.NewRange.r2, 2))

                        m_iWDConfirmID = grdSeasons(e.NewRange.r2, 12)
                        m_iWEConfirmID = grdSeasons(e.NewRange.r2, 13)
                        m_iWDCXLID = grdSeasons(e.NewRange.r2, 14)
                        m_iWECXLID = grdSeasons(e.NewRange.r2, 15)
                        m_iSelected_TCRTID = -1
                        m_iSelected_VMRTID = -1

                        ' Rebuilds grdTCRT for the new season; this also shows the group boxes and
                        ' loads allocations.
                        PopulateRoomTypes()
                    ElseIf CInt(grdSeasons(e.NewRange.r2, 0)) = -1 Then
                        'User has clicked on the Add Button
                        'Do not allow data saving on a blank row
                        ApplyDiscounts() 'apply working value
                        ' Pending work for the season being left is still saved, but grdTCRT is
                        ' not rebuilt for the blank row.
                        ApplyRoomTypes() 'apply roomtype cutoffs
                        ' With the season ID at -1, a later ApplyRoomTypes call saves nothing.
                        m_iSelectedSeasonID = -1
                        m_iSelectedVMSeasonID = -1
                        m_iSelected_TCRTID = -1
                        m_iSelected_VMRTID = -1

                        'Adding Seasons
                        GroupBox5.Visible = False
                        GroupBox6.Visible = False

                        ' Hiding and disabling both group boxes keeps their controls out of reach
                        ' while no stored season is selected.
                        GroupBox5.Enabled = False
                        GroupBox6.Enabled = False

                        'Adding seasons additional
                        m_iWDConfirmID = -1
                        m_iWEConfirmID = -1
                        m_iWDCXLID = -1
                        m_iWECXLID = -1
                    End If
                Else
                    ' Header row reached: every selection field goes back to -1 and grdTCRT is
                    ' emptied without applying pending edits.
                    m_iSelectedSeasonID = -1
                    m_iSelectedVMSeasonID = -1
                    m_iSelected_TCRTID = -1
                    m_iSelected_VMRTID = -1
                    m_iWDConfirmID = -1
                    m_iWEConfirmID = -1
                    m_iWDCXLID = -1
                    m_iWECXLID = -1
                    GroupBox5.Visible = False
                    GroupBox6.Visible = False

                    GroupBox5.Enabled = False
                    GroupBox6.Enabled = False
                    grdTCRT.Clear()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds grdTCRT from scratch for m_iSelectedSeasonID, so callers must set the selection
    ''' fields first.
    ''' </summary>
    Private Sub PopulateRoomTypes()
        Dim i As Integer
        Dim bTemp As Boolean

        ' bFormLoaded is dropped for the whole rebuild and restored at the end, so handlers that
        ' test it, like the row-change handler, stay idle while rows are added.
        bTemp = bFormLoaded 'Save grid status
        bFormLoaded = False
        grdTCRT.Clear()
        ' Header plus one blank data row. This is what remains when no season is selected, because
        ' only the Else branch below replaces it.
        grdTCRT.Rows.Count = 2

        'ID
        grdTCRT.Cols(0).AllowEditing = False
        ' Column layout: 0 hidden room type ID, 1 name, 2 room count, 3 editable cutoff, 4 hidden
        ' cutoff ID (-1 makes ApplyRoomTypes insert a cutoff), 5 hidden flag that ApplyRoomTypes
        ' reads as "row needs saving", 6 editable threshold.
        grdTCRT.Cols(0).Visible = False
        'Room Type
        grdTCRT.Cols(1).AllowEditing = False
        'Reservation
        grdTCRT.Cols(2).Visible = True
        grdTCRT.Cols(2).AllowEditing = False
        'Cutoff
        grdTCRT.Cols(3).Visible = True
        grdTCRT.Cols(3).AllowEditing = True
        'CutoffID
        grdTCRT.Cols(4).Visible = False
        grdTCRT.Cols(4).AllowEditing = False
        'Cutoff Deleted
        grdTCRT.Cols(5).Visible = False
        grdTCRT.Cols(5).AllowEditing = False
        'Threshold
        grdTCRT.Cols(6).Visible = True
        grdTCRT.Cols(6).AllowEditing = True

        grdTCRT.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTCRT.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTCRT.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTCRT.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdTCRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        grdTCRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

        grdTCRT.Cols(0).DataType = GetType(Integer)
        grdTCRT.Cols(1).DataType = GetType(String)
        grdTCRT.Cols(2).DataType = GetType(Integer)
        grdTCRT.Cols(3).DataType = GetType(Integer)
        grdTCRT.Cols(4).DataType = GetType(Integer)
        grdTCRT.Cols(5).DataType = GetType(System.Boolean)
        grdTCRT.Cols(6).DataType = GetType(Integer)

        PaintGrid(grdTCRT, 0, 1, 0, grdTCRT.Cols.Count - 1, -1, -1, -1, -1)

        grdTCRT.Cols(1).Width = 64
        grdTCRT.Cols(2).Width = 64
        grdTCRT.Cols(3).Width = 64
        grdTCRT.Cols(6).Width = 75

        ' Row 0 is the fixed header; its captions come from the form's message fields.
        grdTCRT(0, 1) = Me.m_sMsg_5_UC_VM_RT
        grdTCRT(0, 2) = Me.m_sMsg_5_UC_N_RMS
        grdTCRT(0, 3) = Me.m_sMsg_7_UC_N_CLOSE
        grdTCRT(0, 6) = Me.m_sMsg_9_UC_THRESHOLD


        grdTCRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdTCRT.ShowSortPosition = CType(3, C1.Win.C1FlexGrid.ShowSortPositionEnum)

        If (m_iSelectedSeasonID = -1) Then
            GroupBox5.Visible = False
            GroupBox6.Visible = False

            GroupBox5.Enabled = False
            GroupBox6.Enabled = False
        Else
            GroupBox5.Visible = True
            GroupBox6.Visible = True

            GroupBox5.Enabled = True
            GroupBox6.Enabled = True

            ' Each DataRow becomes grid row i + 1, because row 0 is the header. For example, 3
            ' room types fill rows 1 to 3 and Rows.Count ends at 4.
            mdtTCRT = TravelClick.GetTCRoomTypes(m_iSelectedSeasonID)
            i = 0
            grdTCRT.Rows.Count = 1
            bFormLoaded = False
            Do While i < mdtTCRT.Rows.Count
                grdTCRT.Rows.Add()
                grdTCRT(i + 1, 0) = CInt(mdtTCRT.Rows(i).Item("TC_RoomTypeID")) 'ID
                grdTCRT(i + 1, 1) = CStr(mdtTCRT.Rows(i).Item("RoomType")) 'Room Type
                grdTCRT(i + 1, 2) = CInt(mdtTCRT.Rows(i).Item("TotalNumberRooms")) 'Reservations
                grdTCRT(i + 1, 3) = CInt(mdtTCRT.Rows(i).Item("Cutoff")) 'Cutoff Value
                grdTCRT(i + 1, 4) = CInt(mdtTCRT.Rows(i).Item("CutoffID")) 'Cutoff ID
                ' Every loaded row starts unflagged, so ApplyRoomTypes saves only rows flagged
                ' after this load.
                grdTCRT(i + 1, 5) = False 'Cutoff Deleted
                grdTCRT(i + 1, 6) = CInt(mdtTCRT.Rows(i).Item("Threshold")) 'Threshold
                i += 1
            Loop

            If mdtTCRT.Rows.Count > 0 Then
                ' The first room type returned becomes the selection before PopulateAllocations
                ' runs. With no room types, the selection IDs keep whatever the caller set.
                m_iSelected_TCRTID = mdtTCRT.Rows(0).Item("TC_RoomTypeID")
                m_iSelected_VMRTID = mdtTCRT.Rows(0).Item("VM_RoomTypeID")
                PopulateAllocations() 'Allocations Grid


            End If
            If grdTCRT.Visible = False Then
                grdTCRT.Visible = True
            End If

            If grdTCRT.Enabled = False Then
                grdTCRT.Enabled = True
            End If
        End If

        ' Restores the caller's bFormLoaded value.
        bFormLoaded = bTemp
    End Sub

    ''' <summary>
    ''' Writes every flagged row of grdSeasons into the season table fetched from TravelClick, then
    ''' saves the table in one UpdateTable call.
    ''' </summary>
    Private Sub ApplySeasons()

        Dim oRow As DataRow
        Dim oRowView As DataRowView
        Dim str As String

        Dim i As Integer

        Dim bNeedSave As Boolean

        i = 1 'row 0 has headers

        Dim dtSeason As New DataTable

        dtSeason = TravelClick.GetTCSeasonUpdate(0)

        Dim dv As DataView

        bNeedSave = False

        ' Starts at 1; a grid with a header and N seasons has Rows.Count N + 1.
        While i < grdSeasons.Rows.Count

            ' Column 10 is the changed flag. Unflagged rows are skipped, but their flag is still
            ' reset below.
            If CBool(grdSeasons(i, 10)) = True Then
                'Seasons Added
                If CInt(grdSeasons(i, 0)) = -1 Then
                    oRow = dtSeason.NewRow
                    oRow("SeasonID") = CStr(grdSeasons(i, 11))

                    ' Column 3 equal to 1 forces a NULL tier; otherwise column 4 is used unless it
                    ' is -1. For example, column 3 = 0 and column 4 = 7 gives 7, while column 3 =
                    ' 1 and column 4 = 7 gives NULL.
                    If CInt(grdSeasons(i, 3)) = 1 Then
                        oRow("TierLevelID") = DBNull.Value 'No Tier Levels
                    ElseIf CInt(grdSeasons(i, 4)) <> -1 Then
                        oRow("TierLevelID") = CInt(grdSeasons(i, 4))
                    Else
                        oRow("TierLevelID") = DBNull.Value
                    End If

                    ' In columns 5 to 8, -1 is stored as NULL and any other value is stored as its
                    ' string form.
                    If grdSeasons(i, 5) <> -1 Then
                        oRow("WD_ConfirmCodeID") = CStr(grdSeasons(i, 5))
                    Else 'This is NULL CODE 
                        oRow("WD_ConfirmCodeID") = DBNull.Value
                    End If

                    If grdSeasons(i, 6) <> -1 Then
                        oRow("WE_ConfirmCodeID") = CStr(grdSeasons(i, 6))
                    Else 'This is NULL CODE 
                        oRow("WE_ConfirmCodeID") = DBNull.Value
                    End If

                    If grdSeasons(i, 7) <> -1 Then
                        oRow("WD_CXLCodeID") = CStr(grdSeasons(i, 7))
                    Else 'This is NULL CODE 
                        oRow("WD_CXLCodeID") = DBNull.Value
                    End If

                    If grdSeasons(i, 8) <> -1 Then
                        oRow("WE_CXLCodeID") = CStr(grdSeasons(i, 8))
                    Else 'This is NULL CODE 
                        oRow("WE_CXLCodeID") = DBNull.Value
                    End If

                    ' Reopen is 1 only when column 9 is exactly 1; any other value gives 0.
                    If CInt(grdSeasons(i, 9)) = 1 Then
                        oRow("Reopen") = 1
                    Else
                        oRow("Reopen") = 0
                    End If

                    dtSeason.Rows.Add(oRow)
                    bNeedSave = True
                    'Format the Start Date - to be in the format OF MM/DD/YY
                    str = Format(CDate(grdSeasons(i, 1)), "MM\/dd\/yy") & "~" & Format(CDate(grdSeasons(i, 2)), "MM\/dd\/yy") & "~0~" & "RACK"
                    ' The escaped slashes put a literal "/" in the dates whatever the culture's
                    ' separator is. The string has the form start~end~0~RACK, and inserting at
                    ' index 0 leaves commands from later grid rows ahead of earlier ones.
                    m_aCmdList.Insert(0, New BelroVan.Business.ComboArray(str, 4))
                Else

                    ' For an existing season, the view filters the fetched table by TC_SeasonID
                    ' and the same field rules are applied through the view. If no row matches,
                    ' nothing is edited or pushed for that season.
                    dv = New DataView(dtSeason, "TC_SeasonID=" & CStr(grdSeasons(i, 0)), "TC_SeasonID", DataViewRowState.CurrentRows)

                    For Each oRowView In dv

                        oRowView.BeginEdit()

                        If CInt(grdSeasons(i, 3)) = 1 Then
                            oRowView("TierLevelID") = DBNull.Value 'No Tier Levels
                        ElseIf CInt(grdSeasons(i, 4)) <> -1 Then
                            oRowView("TierLevelID") = CInt(grdSeasons(i, 4))
                        Else
                            oRowView("TierLevelID") = DBNull.Value
                        End If

                        If grdSeasons(i, 5) <> -1 Then
                            oRowView("WD_ConfirmCodeID") = CStr(grdSeasons(i, 5))
                        Else 'This is NULL CODE 
                            oRowView("WD_ConfirmCodeID") = DBNull.Value

                        End If


                        If grdSeasons(i, 6) <> -1 Then
                            oRowView("WE_ConfirmCodeID") = CStr(grdSeasons(i, 6))
                        Else 'This is NULL CODE 
                            oRowView("WE_ConfirmCodeID") = DBNull.Value
                        End If

                        If grdSeasons(i, 7) <> -1 Then
                            oRowView("WD_CXLCodeID") = CStr(grdSeasons(i, 7))
                        Else 'This is NULL CODE 
                            oRowView("WD_CXLCodeID") = DBNull.Value

                        End If


                        If grdSeasons(i, 8) <> -1 Then
                            oRowView("WE_CXLCodeID") = CStr(grdSeasons(i, 8))
                        Else 'This is NULL CODE 
                            oRowView("WE_CXLCodeID") = DBNull.Value
                        End If

                        If CInt(grdSeasons(i, 9)) = 1 Then
                            oRowView("Reopen") = 1
                        Else
                            oRowView("Reopen") = 0
                        End If

                        oRowView.EndEdit()
                        bNeedSave = True

                        str = Format(CDate(grdSeasons(i, 1)), "MM\/dd\/yy") & "~" & Format(CDate(grdSeasons(i, 2)), "MM\/dd\/yy") & "~0~" & "RACK"
                        ' One command string is pushed for each matching table row.
                        m_aCmdList.Insert(0, New BelroVan.Business.ComboArray(str, 4))
                    Next oRowView

                End If

            End If
            ' The flag is cleared on every row, whether or not the row was saved.
            grdSeasons(i, 10) = False

            i += 1
        End While

        If bNeedSave = True Then
            ' Saves only when at least one row was added or edited; AcceptChanges then marks the
            ' local rows as unchanged.
            TravelClick.UpdateTable(dtSeason)
            dtSeason.AcceptChanges()
        End If

    End Sub

    ''' <summary>
    ''' Saves flagged rows of grdTCRT as cutoff rows for m_iSelectedSeasonID. It must run while
    ''' grdTCRT and the m_ season fields still describe the same season.
    ''' </summary>
    Private Sub ApplyRoomTypes()
        Dim dtRoomTypes As New DataTable
        Dim oRow As DataRow
        Dim odataview As DataView
        Dim oRowView As DataRowView

        Dim i As Integer
        Dim sTemp As String
        Dim bNeedSave As Boolean

        ' A season ID of -1 (new season row) or 0 skips everything, so flags in grdTCRT stay set.
        If m_iSelectedSeasonID > 0 Then 'not add season state
            dtRoomTypes = TravelClick.GetCutoffBySeason(m_iSelectedSeasonID)
            i = 1 'row 0 has headers
            bNeedSave = False
            While i < grdTCRT.Rows.Count
                If CBool(grdTCRT(i, 5)) Then
                    ' The third field carries the room type name, as in start~end~name~RACK, where
                    ' ApplySeasons puts 0 at season level.
                    sTemp = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & CStr(grdTCRT(i, 1)) & "~" & "RACK"
                    m_aCmdList.Insert(0, New BelroVan.Business.ComboArray(sTemp, 4))
                    ' Column 4 holds the stored cutoff ID; -1 means this room type has no cutoff
                    ' row for the season yet.
                    If CInt(grdTCRT(i, 4)) <> -1 Then
                        'Update Cutoff 
                        odataview = New DataView(dtRoomTypes, "TC_CutoffID=" & CStr(grdTCRT(i, 4)), "TC_CutoffID", DataViewRowState.CurrentRows)

                        For Each oRowView In odataview
                            oRowView.BeginEdit()
                            oRowView.Item("RTCutoff") = CInt(grdTCRT(i, 3))
                            oRowView.Item("Threshold") = CInt(grdTCRT(i, 6))
                            oRowView.EndEdit()
                            bNeedSave = True
                        Next oRowView
                    Else
                        'Insert TC Roomtype Cutoff
                        oRow = dtRoomTypes.NewRow
                        ' A new cutoff row is keyed by the VM room type ID, looked up from the TC
                        ' room type ID in column 0, plus the selected season ID.
                        oRow("VM_RoomTypeID") = TravelClick.GetVMRoomTypeID(CInt(grdTCRT(i, 0)))
                        oRow("TC_SeasonID") = m_iSelectedSeasonID
                        oRow("RTCutoff") = CInt(grdTCRT(i, 3))
                        oRow("Threshold") = CInt(grdTCRT(i, 6))
                        dtRoomTypes.Rows.Add(oRow)
                        bNeedSave = True
                    End If

                    grdTCRT(i, 5) = False
                End If
                ' Every row's flag ends cleared, including rows that were not flagged.
                grdTCRT(i, 5) = False
                i += 1
            End While
            If bNeedSave Then
                ' Inserts and updates are sent together in one call, then the local table is
                ' marked unchanged.
                TravelClick.UpdateTable(dtRoomTypes)
                dtRoomTypes.AcceptChanges()
            End If
        End If
    End Sub
End Class
