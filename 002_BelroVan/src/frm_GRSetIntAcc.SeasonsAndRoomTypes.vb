' Keeps the seasons grid and its room-type cutoff grid in step. Moving to another season row first
' saves pending edits for the season being left, then reloads grdGRRT for the new season.
' PopulateRoomTypes rebuilds that grid from GenaRes and then loads allocations for the first room
' type. ApplySeasons and ApplyRoomTypes walk their grids, write flagged rows into a DataTable that
' GenaRes.UpdateTable saves, and insert a summary string at the front of m_aCmdList. Both read
' module fields set by the row-change handler (selected season ID, season dates), so saving must
' run before those fields move to the new season.
Option Compare Text

#Region " Imports "

Imports C1.Win.C1FlexGrid
Imports System.Data
Imports BelroVan.Data
Imports BelroVan.Business
Imports BelroVan.Shared.Contracts

#End Region


Partial Public Class frm_GRSetIntAcc
    Inherits System.Windows.Forms.Form

#Region " Declarations "

#End Region

#Region " Grid Events "
    ''' <summary>
    ''' Runs before the season grid's selection moves: e.OldRange.r2 is the row being left and
    ''' e.NewRange.r2 the row being entered, with row 0 the fixed header.
    ''' </summary>
    Private Sub grdSeasons_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdSeasons.BeforeRowColChange

        ' PopulateRoomTypes sets this flag to False while it rebuilds grids, so any row change
        ' raised during that time is ignored here.
        If bFormLoaded = False Then Exit Sub 'form not loaded yet
        m_RowSeason = e.NewRange.r2 '2010.08.17

        ' On first initialisation the first data row (grid row 1) is taken as the selection
        ' whatever row is being entered, and the handler exits without saving anything.
        If m_bFirstInit = True Then
            If mdtSeasons.Rows.Count > 0 Then
                m_iSelectedSeasonID = grdSeasons.Item(1, 0)
                m_iSelectedVMSeasonID = grdSeasons.Item(1, 11)
                m_iWDConfirmID = grdSeasons.Item(1, 12) 'wd confirm code
                m_iWEConfirmID = grdSeasons.Item(1, 13) 'we confirm code
                m_iWDCXLID = grdSeasons.Item(1, 14) 'wd cxl code
                m_iWECXLID = grdSeasons.Item(1, 15) 'we cxl code
                ' Room-type selection is reset so PopulateRoomTypes picks the season's first room
                ' type; it stays -1 if the season has none.
                m_iSelected_GRRTID = -1
                m_iSelected_VMRTID = -1
                m_LastAllocRowChanged = -1
                Call PopulateRoomTypes()
                Exit Sub
            End If
        End If

        ' Acts only when the row really changes and the grid has at least one data row below the
        ' header.
        If e.OldRange.r2 <> e.NewRange.r2 And grdSeasons.Rows.Count > 1 Then
            If e.NewRange.r2 > 0 Then
                ' A season ID of -1 marks a row added in the grid but not yet saved; entering a
                ' row with the same ID as the current season does nothing.
                If m_iSelectedSeasonID <> CInt(grdSeasons.Item(e.NewRange.r2, 0)) AndAlso CInt(grdSeasons.Item(e.NewRange.r2, 0)) <> -1 Then 'if we selected an existing season then make it permanent in the grid
                    ' Pending discount and room-type edits are saved first, while
                    ' m_iSelectedSeasonID and the season dates still describe the season being
                    ' left; updating the fields first would file those edits, and the command-list
                    ' text, under the new season.
                    ApplyDiscounts()
                    ApplyRoomTypes()
                    m_iSelectedSeasonID = CInt(grdSeasons.Item(e.NewRange.r2, 0))
                    m_iSelectedVMSeasonID = CInt(grdSeasons.Item(e.NewRange.r2, 11)) '2010.03.11
                    ' These dates are what ApplyRoomTypes later puts in its command-list text.
                    m_dSeasonStartDate = CDate(grdSeasons.Item(e.NewRange.r2, 1))
                    m_dSeasonEndDate = CDate(grdSeasons.Item(e.NewRange.r2, 2))
                    m_iWDConfirmID = CInt(grdSeasons.Item(e.NewRange.r2, 12)) 'wd confirm code
                    m_iWEConfirmID = CInt(grdSeasons.Item(e.NewRange.r2, 13)) 'we confirm code
                    m_iWDCXLID = CInt(grdSeasons.Item(e.NewRange.r2, 14)) 'wd cxl code
                    m_iWECXLID = CInt(grdSeasons.Item(e.NewRange.r2, 15)) 'we cxl code
                    m_iSelected_GRRTID = -1
                    m_iSelected_VMRTID = -1
                    Call PopulateRoomTypes()
                ElseIf CInt(grdSeasons.Item(e.NewRange.r2, 0)) = -1 Then 'if no season in the grid
                    ApplyDiscounts()
                    ApplyRoomTypes()

                    m_iSelectedSeasonID = -1
                    m_iSelectedVMSeasonID = -1
                    m_iSelected_GRRTID = -1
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
                ' Row 0 or a negative row means no season: selection is cleared, panels hidden and
                ' the room-type grid emptied, without saving pending edits.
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
                grdGRRT.Clear(ClearFlags.All)
            End If

        End If

        Exit Sub

    End Sub
#End Region

#Region " Define discount seasons grid "

    ''' <summary>
    ''' Rebuilds grdGRRT for m_iSelectedSeasonID. Column 0 holds the GR room type ID (hidden), 1 the
    ''' room type name, 2 the total rooms, 3 the editable cutoff, 4 the cutoff ID (hidden), 5 a
    ''' hidden Boolean change flag read by ApplyRoomTypes, 6 the editable threshold.
    ''' </summary>
    Private Sub PopulateRoomTypes()
        Dim iRow As Integer
        Dim bOrig As Boolean

        ' The flag is saved and cleared so handlers that check it ignore events raised by the
        ' rebuild; it is restored at the end rather than forced to True, so a call made before
        ' loading finished leaves it False.
        bOrig = bFormLoaded
        bFormLoaded = False

        grdGRRT.Clear(ClearFlags.All)
        ' Only the header row is kept, so data rows added below it sit at grid row = table row +
        ' 1.
        grdGRRT.Rows.Count = 1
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

        ' Header captions come from the form's message fields.
        grdGRRT(0, 1) = m_sMsg_5_UC_VM_RT
        grdGRRT(0, 2) = m_sMsg_5_UC_N_RMS
        grdGRRT(0, 3) = m_sMsg_7_UC_N_CLOSE
        grdGRRT(0, 6) = m_sMsg_9_UC_THRESHOLD

        grdGRRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdGRRT.ShowSortPosition = ShowSortPositionEnum.Both

        ' With no season selected, the panels are hidden and the grid keeps only its header.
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

            mdtGRRT = GenaRes.GetGRRoomTypes(m_iSelectedSeasonID)
            iRow = 0
            bFormLoaded = False
            While iRow < mdtGRRT.Rows.Count
                grdGRRT.Rows.Add()
                ' Row 0 is the header, so e.g. the third table row (iRow 2) lands in grid row 3.
                grdGRRT(iRow + 1, 0) = CInt(mdtGRRT.Rows(iRow).Item("GR_RoomTypeID"))
                grdGRRT(iRow + 1, 1) = CStr(mdtGRRT.Rows(iRow).Item("RoomType"))
                grdGRRT(iRow + 1, 2) = CInt(mdtGRRT.Rows(iRow).Item("TotalNumberRooms"))
                grdGRRT(iRow + 1, 3) = CInt(mdtGRRT.Rows(iRow).Item("Cutoff"))
                grdGRRT(iRow + 1, 4) = CInt(mdtGRRT.Rows(iRow).Item("CutoffID"))
                ' Every row starts unflagged; ApplyRoomTypes saves only rows whose flag is True.
                grdGRRT(iRow + 1, 5) = False
                grdGRRT(iRow + 1, 6) = CInt(mdtGRRT.Rows(iRow).Item("Threshold"))
                iRow = iRow + 1
            End While

            ' The first room type becomes the selection and its allocations are loaded; with no
            ' room types the selection IDs keep whatever the caller set.
            If mdtGRRT.Rows.Count > 0 Then
                m_iSelected_GRRTID = CInt(mdtGRRT.Rows(0).Item("GR_RoomTypeID"))
                m_iSelected_VMRTID = CInt(mdtGRRT.Rows(0).Item("VM_RoomTypeID"))
                Call PopulateAllocations()
            End If

            If Not grdGRRT.Visible Then grdGRRT.Visible = True
            If Not grdGRRT.Enabled Then grdGRRT.Enabled = True

        End If

        bFormLoaded = bOrig

    End Sub

    ''' <summary>
    ''' Saves season rows flagged True in column 10. Column 0 holds the GR season ID (-1 for an
    ''' unsaved row), 11 the value written as SeasonID, 3 = 1 means all tier levels, 4 the tier
    ''' level, 5 to 8 the weekday/weekend confirm and cancellation codes, 9 the reopen setting.
    ''' </summary>
    Private Sub ApplySeasons()
        Dim nRow As DataRow
        Dim mdv As DataView
        Dim ms As String
        Dim iRow As Integer
        Dim bCUpdated As Boolean
        Dim odr As DataRowView
        Dim mdtGRSeasonUpd As New DataTable

        iRow = 1
        bCUpdated = False
        ' The table fetched for ID 0 supplies the column layout for new and edited rows.
        mdtGRSeasonUpd = GenaRes.GetGRSeasonUpdate(0) 'empty

        ' Starts at row 1 because row 0 is the header.
        While iRow < grdSeasons.Rows.Count
            If grdSeasons(iRow, 10) = True Then 'if selected row

                If grdSeasons(iRow, 0) = -1 Then 'if row is new
                    nRow = mdtGRSeasonUpd.NewRow
                    nRow.Item("SeasonID") = grdSeasons(iRow, 11)
                    ' Tier level is written as null when all tiers are chosen, even if column 4
                    ' has a value; in every code column -1 means none and becomes DBNull, e.g.
                    ' column 5 = 7 stores WD_ConfirmCodeID 7 while -1 stores null.
                    If grdSeasons(iRow, 3) = 1 Then 'if all tier levels
                        nRow.Item("TierLevelID") = DBNull.Value
                    Else
                        If grdSeasons(iRow, 4) <> -1 Then
                            nRow.Item("TierLevelID") = grdSeasons(iRow, 4)
                        Else
                            nRow.Item("TierLevelID") = DBNull.Value
                        End If
                    End If
                    If grdSeasons(iRow, 5) <> -1 Then
                        nRow.Item("WD_ConfirmCodeID") = grdSeasons(iRow, 5)
                    Else
                        nRow.Item("WD_ConfirmCodeID") = DBNull.Value
                    End If
                    If grdSeasons(iRow, 6) <> -1 Then
                        nRow.Item("WE_ConfirmCodeID") = grdSeasons(iRow, 6)
                    Else
                        nRow.Item("WE_ConfirmCodeID") = DBNull.Value
                    End If
                    If grdSeasons(iRow, 7) <> -1 Then
                        nRow.Item("WD_CXLCodeID") = grdSeasons(iRow, 7)
                    Else
                        nRow.Item("WD_CXLCodeID") = DBNull.Value
                    End If
                    If grdSeasons(iRow, 8) <> -1 Then
                        nRow.Item("WE_CXLCodeID") = grdSeasons(iRow, 8)
                    Else
                        nRow.Item("WE_CXLCodeID") = DBNull.Value
                    End If
                    ' Any reopen value other than 1 is stored as 0.
                    If grdSeasons(iRow, 9) = 1 Then
                        nRow.Item("Reopen") = 1
                    Else
                        nRow.Item("Reopen") = 0
                    End If
                    mdtGRSeasonUpd.Rows.Add(nRow)
                    bCUpdated = True

                    ' The slashes are escaped in the format, so they stay slashes under any
                    ' culture: dates 03/01/10 to 03/31/10 give "03/01/10~03/31/10~0~RACK".
                    ms = Format(CDate(grdSeasons(iRow, 1)), "MM\/dd\/yy") & "~" & Format(CDate(grdSeasons(iRow, 2)), "MM\/dd\/yy") & "~0~RACK"
                    ' Inserting at index 0 keeps the newest entry first in m_aCmdList.
                    Call m_aCmdList.Insert(0, New ComboArray(ms, 4)) '2010.04.20
                Else
                    ' For a saved season, rows of the update table with that GR_SeasonID are
                    ' edited in place and each match adds one command-list entry; if none match,
                    ' nothing is written for that grid row.
                    mdv = New DataView(mdtGRSeasonUpd, "GR_SeasonID=" & grdSeasons(iRow, 0), "GR_SeasonID", DataViewRowState.CurrentRows)
                    For Each odr In mdv
                        odr.BeginEdit()
                        If grdSeasons(iRow, 3) = 1 Then 'if all tier levels
                            odr.Item("TierLevelID") = DBNull.Value
                        Else
                            If grdSeasons(iRow, 4) <> -1 Then
                                odr.Item("TierLevelID") = grdSeasons(iRow, 4)
                            Else
                                odr.Item("TierLevelID") = DBNull.Value
                            End If
                        End If
                        If grdSeasons(iRow, 5) <> -1 Then
                            odr.Item("WD_ConfirmCodeID") = grdSeasons(iRow, 5)
                        Else
                            odr.Item("WD_ConfirmCodeID") = DBNull.Value
                        End If
                        If grdSeasons(iRow, 6) <> -1 Then
                            odr.Item("WE_ConfirmCodeID") = grdSeasons(iRow, 6)
                        Else
                            odr.Item("WE_ConfirmCodeID") = DBNull.Value
                        End If
                        If grdSeasons(iRow, 7) <> -1 Then
                            odr.Item("WD_CXLCodeID") = grdSeasons(iRow, 7)
                        Else
                            odr.Item("WD_CXLCodeID") = DBNull.Value
                        End If
                        If grdSeasons(iRow, 8) <> -1 Then
                            odr.Item("WE_CXLCodeID") = grdSeasons(iRow, 8)
                        Else
                            odr.Item("WE_CXLCodeID") = DBNull.Value
                        End If
                        If grdSeasons(iRow, 9) = 1 Then
                            odr.Item("Reopen") = 1
                        Else
                            odr.Item("Reopen") = 0
                        End If
                        odr.EndEdit()
                        bCUpdated = True
                        ms = Format(CDate(grdSeasons(iRow, 1)), "MM\/dd\/yy") & "~" & Format(CDate(grdSeasons(iRow, 2)), "MM\/dd\/yy") & "~0~RACK"
                        Call m_aCmdList.Insert(0, New ComboArray(ms, 4)) '2010.04.20
                    Next
                End If
            End If
            ' The flag is cleared on every row, selected or not, so a second call saves nothing
            ' until rows are flagged again.
            grdSeasons(iRow, 10) = False 'unselect rows
            iRow = iRow + 1
        End While

        ' UpdateTable runs only when a row was added or edited; AcceptChanges then marks the rows
        ' unchanged so they are not sent again.
        If bCUpdated = True Then
            Call GenaRes.UpdateTable(mdtGRSeasonUpd)
            mdtGRSeasonUpd.AcceptChanges()
        End If

    End Sub

    ''' <summary>
    ''' Saves cutoff and threshold for room-type rows flagged in column 5 into the season's cutoff
    ''' table. When m_iSelectedSeasonID is -1 or 0 nothing is saved and the flags stay set.
    ''' </summary>
    Private Sub ApplyRoomTypes()
        Dim nRow As DataRow
        Dim mdtCutOff As DataTable
        Dim mdv As DataView
        Dim iRow As Integer
        Dim bCUpdated As Boolean
        Dim odr As DataRowView

        If m_iSelectedSeasonID > 0 Then

            mdtCutOff = GenaRes.GetCutoffBySeason(m_iSelectedSeasonID)
            iRow = 1
            bCUpdated = False
            While iRow < grdGRRT.Rows.Count
                If grdGRRT(iRow, 5) = True Then
                    ' Example: a season 03/01/10 to 03/31/10 and room type "DLX" give
                    ' "03/01/10~03/31/10~DLX~". The season dates are read from module fields, so
                    ' this must run before they move to another season.
                    Dim ms As String = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & grdGRRT(iRow, 1) & "~"
                    Call m_aCmdList.Insert(0, New ComboArray(ms, 4))

                    ' A cutoff ID of -1 means the room type has no cutoff record for this season
                    ' yet, so a new one is added; otherwise records with that GR_CutoffID are
                    ' updated.
                    If grdGRRT(iRow, 4) <> -1 Then 'cutoffid
                        mdv = New DataView(mdtCutOff, "GR_CutoffID=" & grdGRRT(iRow, 4), "GR_CutoffID", DataViewRowState.CurrentRows)
                        For Each odr In mdv
                            odr.BeginEdit()
                            odr.Item("RTCutoff") = grdGRRT(iRow, 3)
                            odr.Item("Threshold") = grdGRRT(iRow, 6)
                            odr.EndEdit()
                            bCUpdated = True
                        Next
                    Else
                        nRow = mdtCutOff.NewRow
                        ' A new record needs the VM room type ID, looked up from the GR room type
                        ' ID in column 0.
                        nRow.Item("VM_RoomTypeID") = GenaRes.GetVMRoomTypeID(grdGRRT(iRow, 0))
                        nRow.Item("gr_SeasonID") = m_iSelectedSeasonID
                        nRow.Item("RTCutoff") = grdGRRT(iRow, 3)
                        nRow.Item("Threshold") = grdGRRT(iRow, 6)
                        mdtCutOff.Rows.Add(nRow)
                        bCUpdated = True
                    End If

                    grdGRRT(iRow, 5) = False 'unselect

                End If
                grdGRRT(iRow, 5) = False 'unselect rows
                iRow = iRow + 1
            End While

            ' One save covers all flagged rows; the DataRow states tell added rows from modified
            ' ones, and AcceptChanges resets them afterwards.
            If bCUpdated = True Then
                Call GenaRes.UpdateTable(mdtCutOff)
                mdtCutOff.AcceptChanges()
            End If

        End If

    End Sub


#End Region


End Class
