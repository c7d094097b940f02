' Keeps the season grid and the room-type grid on this form in step, and writes edited seasons
' back. When the user moves to another season row, the row-change handler first runs
' ApplyDiscounts, ApplyRateLevelDiscounts and ApplyRoomTypes while the outgoing season is still
' selected. It then copies the new row's IDs and dates into form fields and rebuilds grdTWRT and
' mdtTWRT through PopulateRoomTypes. The shared bFormLoaded flag is turned off while grids are
' rebuilt in code, so row moves caused by that code are ignored by the handler. ApplySeasons walks
' grdSeasons for rows flagged in column 10, fills a season update table and queues one command
' string per changed season.
Option Compare Text
Imports BelroVan.Business

Partial Public Class frmSetIntAccBWTW
    Inherits System.Windows.Forms.Form

#Region "Seasons"
    ''' <summary>
    ''' Runs before grdSeasons moves its cursor, and e.NewRange.r2 is the row being entered. Nothing
    ''' happens until bFormLoaded is True. Grid row 0 is the header, so season data starts at row 1.
    ''' </summary>
    Private Sub grdSeasons_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdSeasons.BeforeRowColChange
        If bFormLoaded = True Then
            m_RowSeason = e.NewRange.r2

            ' On first initialisation the first data row (row 1) becomes the selected season.
            ' Column 0 holds the season ID, column 11 the VM season ID, and columns 12 to 15 the
            ' two confirm IDs and the two CXL IDs. This path does not read the start and end
            ' dates.
            If m_bFirstInit = True AndAlso mdtSeasons.Rows.Count > 0 Then
                m_iSelectedSeasonID = grdSeasons.Item(1, 0)
                m_iSelectedVMSeasonID = grdSeasons.Item(1, 11)


                m_iWDConfirmID = grdSeasons.Item(1, 12)
                m_iWEConfirmID = grdSeasons.Item(1, 13)
                m_iWDCXLID = grdSeasons.Item(1, 14)
                m_iWECXLID = grdSeasons.Item(1, 15)

                ' A value of -1 means nothing is chosen yet. PopulateRoomTypes then sets both room
                ' type IDs from the fetched room types.
                m_iSelected_BWRTID = -1
                m_iSelected_VMRTID = -1
                m_LastAllocRowChanged = -1
                m_LastAllocatRLRowChanged = -1
                PopulateRoomTypes()
            Else
                ' Only a real change of row counts, and only when the grid has at least one data
                ' row. Moving to another column on the same row does nothing.
                If e.OldRange.r2 <> e.NewRange.r2 And grdSeasons.Rows.Count > 1 Then

                    ' The row being entered is tested. Zero or less means no season is selected,
                    ' so everything is reset.
                    If e.NewRange.r2 > 0 Then

                        ' The new row holds a different saved season. The Apply calls run before
                        ' the selected IDs are overwritten, so they still see the outgoing
                        ' season's state. Entering a row with the same season ID matches neither
                        ' branch and keeps the current state.
                        If m_iSelectedSeasonID <> CInt(grdSeasons.Item(e.NewRange.r2, 0)) AndAlso CInt(grdSeasons.Item(e.NewRange.r2, 0)) <> -1 Then
                            ApplyDiscounts()
                            If mblnRateLevelEnabled AndAlso GrpRateLevel.Visible Then
                                ApplyRateLevelDiscounts()
                            End If

                            'We will now allow allocations to be applied at a room level
                            ApplyRoomTypes()
                            m_iSelectedSeasonID = grdSeasons.Item(e.NewRange.r2, 0)
                            m_iSelectedVMSeasonID = grdSeasons.Item(e.NewRange.r2, 11)
                            ' Columns 1 and 2 hold the season start and end dates.
                            m_dSeasonStartDate = CType(grdSeasons.Item(e.NewRange.r2, 1), Date)
                            m_dSeasonEndDate = CType(grdSeasons.Item(e.NewRange.r2, 2), Date)

                            m_iWDConfirmID = grdSeasons.Item(e.NewRange.r2, 12)
                            m_iWEConfirmID = grdSeasons.Item(e.NewRange.r2, 13)
                            m_iWDCXLID = grdSeasons.Item(e.NewRange.r2, 14)
                            m_iWECXLID = grdSeasons.Item(e.NewRange.r2, 15)

                            m_iSelected_BWRTID = -1
                            m_iSelected_VMRTID = -1

                            ' Rate-level allocations are loaded here, before the room types.
                            ' PopulateRoomTypes does not call PopulateAllocations while rate level
                            ' is active.
                            If mblnRateLevelEnabled AndAlso GrpRateLevel.Visible AndAlso m_iSelectedSeasonID > 0 Then
                                PopulateRoomAllocationsBasedOnRateLevel()
                            End If


                            PopulateRoomTypes()
                            Exit Sub
                        End If

                        ' A season ID of -1 marks a row not yet saved, which ApplySeasons inserts
                        ' as new. Pending edits are applied, every selection is reset to -1 and
                        ' the room-type panels are hidden. grdTWRT itself is not cleared on this
                        ' path.
                        If CInt(grdSeasons.Item(e.NewRange.r2, 0)) = -1 Then
                            ApplyDiscounts()
                            If mblnRateLevelEnabled AndAlso GrpRateLevel.Visible Then
                                ApplyRateLevelDiscounts()
                            End If
                            'We will now allow allocations to be applied at a room level
                            ApplyRoomTypes()
                            m_iSelectedSeasonID = -1
                            m_iSelectedVMSeasonID = -1
                            m_iSelected_BWRTID = -1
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
                        ' A row index of 0 or less means the header or no row. All selections and
                        ' code IDs are reset, and the room-type grid is emptied.
                        m_iSelectedSeasonID = -1
                        m_iSelectedVMSeasonID = -1
                        m_iSelected_BWRTID = -1
                        m_iSelected_VMRTID = -1

                        m_iWDConfirmID = -1
                        m_iWEConfirmID = -1
                        m_iWDCXLID = -1
                        m_iWECXLID = -1

                        GroupBox5.Visible = False
                        GroupBox6.Visible = False
                        GroupBox5.Enabled = False
                        GroupBox6.Enabled = False
                        grdTWRT.Clear(C1.Win.C1FlexGrid.ClearFlags.All)

                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds grdTWRT for m_iSelectedSeasonID from TwoWay.GetTWRoomType, stores the fetched table
    ''' in mdtTWRT and picks a default room type. In rate-level mode it first adds an OVERALL row
    ''' whose room count is the sum of all rows. It may then load allocations for the default room
    ''' type.
    ''' </summary>
    Private Sub PopulateRoomTypes()
        Dim iIndex As Integer
        Dim iOverallRooms As Integer
        Dim drRow As DataRow

        ' The flag is saved and restored on both exits. While it is False, the season row-change
        ' handler ignores the grid changes made here.
        Dim bPrevLoad As Boolean
        bPrevLoad = bFormLoaded
        bFormLoaded = False

        grdTWRT.Clear(C1.Win.C1FlexGrid.ClearFlags.All)

        With grdTWRT
            ' Header plus one blank row. This is what remains when no season is selected.
            .Rows.Count = 2
            ' Column layout: 0 is the hidden room type ID, 1 the name, 2 the room count, 3 the
            ' cutoff (the only editable column), 4 the hidden cutoff ID, and 5 a hidden Boolean
            ' set to False on every loaded row.
            .Cols(0).AllowEditing = False
            .Cols(0).Visible = False

            .Cols(1).AllowEditing = False

            .Cols(2).Visible = True
            .Cols(2).AllowEditing = False

            .Cols(3).Visible = True
            .Cols(3).AllowEditing = True

            .Cols(4).Visible = False
            .Cols(4).AllowEditing = False

            .Cols(5).Visible = False
            .Cols(5).AllowEditing = False

            .Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

            .Cols(0).DataType = GetType(System.Int32)
            .Cols(1).DataType = GetType(System.String)
            .Cols(2).DataType = GetType(System.Int32)
            .Cols(3).DataType = GetType(System.Int32)
            .Cols(4).DataType = GetType(System.Int32)
            .Cols(5).DataType = GetType(System.Boolean)

            Call PaintGrid(grdTWRT, 0, 1, 0, .Cols.Count - 1, -1, -1, -1, -1)


            .Cols(1).Width = 64
            .Cols(2).Width = 64
            .Cols(3).Width = 64

            .Item(0, 1) = m_sMsg_VM_RT
            .Item(0, 2) = m_sMsg_Num_RMS
            .Item(0, 3) = m_sMsg_Num_CLOSE

            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Both
        End With

        ' With no season selected there is nothing to fetch. The panels are hidden and the grid
        ' keeps its single blank row.
        If m_iSelectedSeasonID = -1 Then
            GroupBox5.Visible = False
            GroupBox6.Visible = False
            GroupBox5.Enabled = False
            GroupBox6.Enabled = False
            bFormLoaded = bPrevLoad
            Exit Sub
        Else
            GroupBox5.Visible = True
            GroupBox6.Visible = True
            GroupBox5.Enabled = True
            GroupBox6.Enabled = True
        End If

        mdtTWRT = TwoWay.GetTWRoomType(m_iSelectedSeasonID)

        iIndex = 0
        ' Only the header is kept. Every data row after this is appended with Rows.Add, so rows
        ' fill in order from row 1.
        grdTWRT.Rows.Count = 1
        bFormLoaded = False
        ' Rate-level mode sums TotalNumberRooms over all fetched rows. For example, rows of 10 and
        ' 5 rooms give an OVERALL total of 15.
        If mblnRateLevelEnabled AndAlso GrpRateLevel.Visible Then
            While iIndex < mdtTWRT.Rows.Count
                iOverallRooms += CType(mdtTWRT.Rows(iIndex)("TotalNumberRooms"), Integer)
                iIndex += 1
            End While
            'Insert a row for overall Total Number of rooms and cutoff.
            drRow = mdtTWRT.NewRow
            drRow("TW_RoomTypeID") = DBNull.Value
            drRow("TW_RoomType") = ""
            drRow("RoomQualifier") = ""
            drRow("MealCode") = ""
            drRow("VM_RoomTypeID") = DBNull.Value
            drRow("TotalNumberRooms") = iOverallRooms
            drRow("Cutoff") = 0
            drRow("CutoffID") = -1
            drRow("RoomType") = "OVERALL"
            drRow("MaxAdults") = 2

            mdtTWRT.Rows.Add(drRow)

            iIndex = 0

            With grdTWRT
                ' Grid row 1 shows the OVERALL total. Its ID cell is DBNull and its cutoff ID is
                ' -1.
                .Rows.Add()
                .Item(1, 0) = DBNull.Value
                .Item(1, 1) = "OVERALL"
                .Item(1, 2) = iOverallRooms
                .Item(1, 3) = 0
                .Item(1, 4) = -1
                .Item(1, 5) = False
            End With
            ' From here iIndex is the grid offset, advanced only for rows that are shown, while
            ' iDel walks mdtTWRT from its first row. The appended OVERALL row is skipped by name.
            iIndex += 1
        End If

        Dim iDel As Integer
        iDel = 0
        While iDel < mdtTWRT.Rows.Count
            ' Rows whose RoomType is Nothing or DBNull are not shown.
            If Not mdtTWRT.Rows(iDel)("RoomType") Is Nothing AndAlso mdtTWRT.Rows(iDel)("RoomType") IsNot DBNull.Value Then
                ' Under Option Compare Text, and after Trim, this test ignores case and
                ' surrounding spaces. Any row named overall, including the appended one, is left
                ' out of the loop.
                If Trim(CStr(mdtTWRT.Rows(iDel)("RoomType"))) <> "OVERALL" Then
                    With grdTWRT
                        .Rows.Add()
                        ' Row 0 is the header, so iIndex + 1 is the row Rows.Add just appended.
                        ' With rate level on, the first room type lands in row 2 below OVERALL;
                        ' with it off, it lands in row 1.
                        .Item(iIndex + 1, 0) = CType(mdtTWRT.Rows(iDel)("TW_RoomTypeID"), Integer)
                        .Item(iIndex + 1, 1) = CStr(mdtTWRT.Rows(iDel)("RoomType"))
                        .Item(iIndex + 1, 2) = CType(mdtTWRT.Rows(iDel)("TotalNumberRooms"), Integer)
                        .Item(iIndex + 1, 3) = CType(mdtTWRT.Rows(iDel)("Cutoff"), Integer)
                        .Item(iIndex + 1, 4) = CType(mdtTWRT.Rows(iDel)("CutoffID"), Integer)
                        .Item(iIndex + 1, 5) = False
                    End With
                    iIndex += 1
                End If
            End If
            iDel += 1
        End While

        If mdtTWRT.Rows.Count > 0 Then
            ' While mblnRLAllocGridLoad is set, both IDs become 0 and no allocations are loaded
            ' here. Otherwise the first row of mdtTWRT becomes the default selection.
            If mblnRLAllocGridLoad = True Then
                m_iSelected_BWRTID = 0
                m_iSelected_VMRTID = 0
            Else
                m_iSelected_BWRTID = CInt(mdtTWRT.Rows(0)("TW_RoomTypeID"))
                m_iSelected_VMRTID = CInt(mdtTWRT.Rows(0)("VM_RoomTypeID"))
            End If

            If Not mblnRLAllocGridLoad Then
                ' PopulateAllocations runs only outside rate-level mode. In rate-level mode the
                ' row-change handler loads allocations itself.
                If Not (mblnRateLevelEnabled AndAlso GrpRateLevel.Visible) Then
                    PopulateAllocations()
                End If
            End If
        End If

        ' The grid is shown and enabled again in case another path disabled it. The empty-season
        ' exit above leaves these settings unchanged.
        If grdTWRT.Visible = False Then
            grdTWRT.Visible = True
        End If
        If grdTWRT.Enabled = False Then
            grdTWRT.Enabled = True
        End If
        bFormLoaded = bPrevLoad
    End Sub

    ''' <summary>
    ''' Writes each grdSeasons row flagged in column 10 into a season update table. Rows with ID -1
    ''' become new rows; other rows are edited in place through a DataView. Each one also queues a
    ''' date-range command at the front of m_aCmdList, and the table is saved in one UpdateTable
    ''' call.
    ''' </summary>
    Private Sub ApplySeasons()
        Dim sSeasonEnd As String
        Dim row As Integer = 1
        Dim mblnChanged As Boolean

        Dim dtSeasonUpd As DataTable
        Dim dr As DataRow
        Dim drv As DataRowView
        Dim dv As DataView

        dtSeasonUpd = New DataTable()

        ' The returned table is both the template for new rows and the source for the DataView of
        ' existing rows.
        dtSeasonUpd = TwoWay.GetTWSeasonUpdate(0) 'get tw season structure

        ' Row 0 is the header, so the walk starts at 1.
        While row < grdSeasons.Rows.Count
            If CBool(grdSeasons.Item(row, 10)) Then
                'If the season.id = -1 then we are creating a new season else modifying an old one
                If CInt(grdSeasons.Item(row, 0)) = -1 Then
                    dr = dtSeasonUpd.NewRow()
                    ' A new season is keyed by the column 11 value, stored as a string.
                    dr("SeasonID") = CStr(grdSeasons.Item(row, 11))

                    'If the tier is base then leave the Tier level ID as null
                    If CInt(grdSeasons.Item(row, 3)) = 1 Then
                        dr("TierLevelID") = System.Convert.DBNull
                    Else
                        ' Column 4 holds the tier level ID for non-base tiers, and -1 there means
                        ' none.
                        If CInt(grdSeasons.Item(row, 4)) <> -1 Then
                            dr("TierLevelID") = CInt(grdSeasons.Item(row, 4))
                        Else
                            dr("TierLevelID") = System.Convert.DBNull
                        End If
                    End If


                    ' Columns 5 to 8 hold the four code IDs, and -1 is stored as DBNull. The same
                    ' mapping is repeated for existing rows below.
                    If grdSeasons.Item(row, 5) <> -1 Then
                        dr("WD_ConfirmCodeID") = CStr(grdSeasons.Item(row, 5))
                    Else
                        dr("WD_ConfirmCodeID") = System.Convert.DBNull
                    End If

                    If grdSeasons.Item(row, 6) <> -1 Then
                        dr("WE_ConfirmCodeID") = CStr(grdSeasons.Item(row, 6))
                    Else
                        dr("WE_ConfirmCodeID") = System.Convert.DBNull
                    End If

                    If grdSeasons.Item(row, 7) <> -1 Then
                        dr("WD_CXLCodeID") = CStr(grdSeasons.Item(row, 7))
                    Else
                        dr("WD_CXLCodeID") = System.Convert.DBNull
                    End If

                    If grdSeasons.Item(row, 8) <> -1 Then
                        dr("WE_CXLCodeID") = CStr(grdSeasons.Item(row, 8))
                    Else
                        dr("WE_CXLCodeID") = System.Convert.DBNull
                    End If

                    ' Column 9 is stored as 1 when it equals 1; any other value is stored as 0.
                    If CInt(grdSeasons.Item(row, 9)) = 1 Then
                        dr("Reopen") = 1
                    Else
                        dr("Reopen") = 0
                    End If

                    'call it's add command
                    sSeasonEnd = Format(CDate(grdSeasons.Item(row, 1)), "MM\/dd\/yy") & _
                        "~" & _
                        Format(CDate(grdSeasons.Item(row, 2)), "MM\/dd\/yy") _
                        & "~0~RACK"

                    ' The command text is the start and end dates as MM/dd/yy, joined by "~" and
                    ' followed by "~0~RACK". The "/" is escaped in the format, so it stays a slash
                    ' under any culture's date separator.
                    dtSeasonUpd.Rows.Add(dr)
                    ' Inserting at index 0 makes the list newest-first. If rows 1 and 2 are both
                    ' flagged, row 2's command comes before row 1's.
                    m_aCmdList.Insert(0, New ComboArray(sSeasonEnd, 4))
                    mblnChanged = True

                Else
                    ' An empty ID becomes -1, so the filter expression always has a value after
                    ' the equals sign.
                    dv = New DataView(dtSeasonUpd, _
                            "TW_SeasonID=" & IIf(Len(CStr(grdSeasons.Item(row, 0))) > 0, CStr(grdSeasons.Item(row, 0)), "-1"), _
                            "TW_SeasonID", DataViewRowState.CurrentRows)

                    ' Every row matching the season ID is edited and queues its own command. If
                    ' nothing matches, no command is queued and mblnChanged is not set for this
                    ' grid row.
                    For Each drv In dv
                        drv.BeginEdit()
                        If CInt(grdSeasons.Item(row, 3)) = 1 Then
                            drv("TierLevelID") = System.Convert.DBNull
                        Else
                            If CInt(grdSeasons.Item(row, 4)) <> -1 Then
                                drv("TierLevelID") = CInt(grdSeasons.Item(row, 4))
                            Else
                                drv("TierLevelID") = System.Convert.DBNull
                            End If
                        End If

                        If grdSeasons.Item(row, 5) <> -1 Then
                            drv("WD_ConfirmCodeID") = CStr(grdSeasons.Item(row, 5))
                        Else
                            drv("WD_ConfirmCodeID") = System.Convert.DBNull
                        End If

                        If grdSeasons.Item(row, 6) <> -1 Then
                            drv("WE_ConfirmCodeID") = CStr(grdSeasons.Item(row, 6))
                        Else
                            drv("WE_ConfirmCodeID") = System.Convert.DBNull
                        End If

                        If grdSeasons.Item(row, 7) <> -1 Then
                            drv("WD_CXLCodeID") = CStr(grdSeasons.Item(row, 7))
                        Else
                            drv("WD_CXLCodeID") = System.Convert.DBNull
                        End If

                        If grdSeasons.Item(row, 8) <> -1 Then
                            drv("WE_CXLCodeID") = CStr(grdSeasons.Item(row, 8))
                        Else
                            drv("WE_CXLCodeID") = System.Convert.DBNull
                        End If

                        If CInt(grdSeasons.Item(row, 9)) = 1 Then
                            drv("Reopen") = 1
                        Else
                            drv("Reopen") = 0
                        End If

                        'call it's add command
                        sSeasonEnd = Format(CDate(grdSeasons.Item(row, 1)), "MM\/dd\/yy") & _
                            "~" & _
                            Format(CDate(grdSeasons.Item(row, 2)), "MM\/dd\/yy") _
                            & "~0~RACK"

                        m_aCmdList.Insert(0, New ComboArray(sSeasonEnd, 4))
                        ' EndEdit commits the proposed values into the underlying row, so
                        ' UpdateTable sees it as modified.
                        drv.EndEdit()
                        mblnChanged = True
                    Next
                End If
            End If
            ' The flag is cleared for every row walked, including flagged rows that matched
            ' nothing, so they are not picked up on the next call.
            grdSeasons.Item(row, 10) = False
            row += 1
        End While
        ' The table is sent only when something was added or edited. AcceptChanges then marks all
        ' rows Unchanged, so the same changes are not sent again from this table.
        If mblnChanged Then
            Call TwoWay.UpdateTable(dtSeasonUpd)
            dtSeasonUpd.AcceptChanges()
        End If
    End Sub


#End Region


End Class
