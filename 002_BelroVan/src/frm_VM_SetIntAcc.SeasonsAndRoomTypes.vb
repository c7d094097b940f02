' Keeps the season grid, the room-type grid (grdILRT) and the database in step. When the user
' moves to another season row, the row-change handler first saves pending discount and room-type
' edits for the season being left. It then copies the new row's IDs and dates into the form's m_
' fields and rebuilds grdILRT from RateTiger. Edited rows in either grid carry a Boolean flag
' column. ApplySeasons and ApplyRoomTypes write only flagged rows through RateTiger.UpdateTable,
' clear the flags and push a tilde-separated command string onto the front of m_aCmdList.
Option Compare Text

Imports BelroVan.Business

Imports C1.Win.C1FlexGrid

Partial Public Class frm_VM_SetIntAcc
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Runs before the current cell moves, so e.OldRange is the row being left and e.NewRange the
    ''' row being entered. Nothing happens until bFormLoaded is True, which lets PopulateRoomTypes
    ''' switch the handler off while it rebuilds grids.
    ''' </summary>
    Private Sub grdSeasons_BeforeRowColChange(sender As Object, e As RangeEventArgs) Handles grdSeasons.BeforeRowColChange

        If bFormLoaded = True Then

            ' m_RowSeason records the target row even when the season selection does not change.
            m_RowSeason = e.NewRange.r2

            ' First-init path: the IDs come from row 1, the first data row, whichever row is being
            ' entered. Column 0 is the season ID, 11 the VM season ID and 12 to 15 the four
            ' confirm and CXL code IDs.
            If m_bFirstInit = True AndAlso mdtSeasons.Rows.Count > 0 Then
                m_iSelectedSeasonID = grdSeasons(1, 0)
                m_iSelectedVMSeasonID = grdSeasons(1, 11)
                m_iWDConfirmID = grdSeasons(1, 12)
                m_iWEConfirmID = grdSeasons(1, 13)
                m_iWDCXLID = grdSeasons(1, 14)
                m_iWECXLID = grdSeasons(1, 15)
                m_iSelected_VM_RTID = -1
                m_iSelected_VM_RoomTypeID = -1
                m_LastAllocRowChanged = -1
                PopulateRoomTypes()

            ElseIf e.OldRange.r2 <> e.NewRange.r2 And grdSeasons.Rows.Count > 1 Then
                ' e.NewRange.r2 is the row being entered. When it is 0 or -1, no season is
                ' loaded: every ID is reset and the room-type grid is emptied.
                If e.NewRange.r2 > 0 Then

                    ' Switches only when the entered row is a different, saved season. A season ID
                    ' of -1 marks a row not yet saved. Entering a row whose ID equals
                    ' m_iSelectedSeasonID does nothing, so edits stay pending in grdILRT.
                    If m_iSelectedSeasonID <> CInt(grdSeasons(e.NewRange.r2, 0)) AndAlso CInt(grdSeasons(e.NewRange.r2, 0)) <> -1 Then

                        ' Runs before m_iSelectedSeasonID and the dates are overwritten.
                        ' ApplyRoomTypes therefore writes flagged rows against the season being
                        ' left and uses that season's dates in its command strings.
                        ApplyDiscounts()
                        ApplyRoomTypes()
                        m_iSelectedSeasonID = CInt(grdSeasons(e.NewRange.r2, 0))
                        m_iSelectedVMSeasonID = CInt(grdSeasons(e.NewRange.r2, 11))
                        m_dSeasonStartDate = CDate(grdSeasons(e.NewRange.r2, 1))
                        m_dSeasonEndDate = CDate(grdSeasons(e.NewRange.r2, 2))
                        m_iWDConfirmID = grdSeasons(e.NewRange.r2, 12)
                        m_iWEConfirmID = grdSeasons(e.NewRange.r2, 13)
                        m_iWDCXLID = grdSeasons(e.NewRange.r2, 14)
                        m_iWECXLID = grdSeasons(e.NewRange.r2, 15)
                        ' Resetting the room-type selection lets PopulateRoomTypes pick the first
                        ' room type of the new season.
                        m_iSelected_VM_RTID = -1
                        m_iSelected_VM_RoomTypeID = -1
                        PopulateRoomTypes()

                    ElseIf CInt(grdSeasons(e.NewRange.r2, 0)) = -1 Then

                        ' An unsaved season can have no room types yet. The old season's edits are
                        ' saved, then every ID is reset to -1 and both panels are hidden.
                        ApplyDiscounts()
                        ApplyRoomTypes()
                        m_iSelectedSeasonID = -1
                        m_iSelectedVMSeasonID = -1
                        m_iSelected_VM_RTID = -1
                        m_iSelected_VM_RoomTypeID = -1

                        GroupBox5.Visible = False
                        GroupBox6.Visible = False
                        GroupBox5.Enabled = False
                        GroupBox6.Enabled = False

                        m_iWDConfirmID = -1
                        m_iWEConfirmID = -1
                        m_iWDCXLID = -1
                        m_iWECXLID = -1
                        Exit Sub
                    End If
                Else

                    ' This branch calls neither ApplyDiscounts nor ApplyRoomTypes, so flagged rows
                    ' in grdILRT are cleared below without being written.
                    m_iSelectedSeasonID = -1
                    m_iSelectedVMSeasonID = -1
                    m_iSelected_VM_RTID = -1
                    m_iSelected_VM_RoomTypeID = -1
                    m_iWDConfirmID = -1
                    m_iWEConfirmID = -1
                    m_iWDCXLID = -1
                    m_iWECXLID = -1

                    GroupBox5.Visible = False
                    GroupBox6.Visible = False
                    GroupBox5.Enabled = False
                    GroupBox6.Enabled = False

                    grdILRT.Clear(ClearFlags.All)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds grdILRT for m_iSelectedSeasonID and selects its first room type. It is called after
    ''' the season fields are set.
    ''' </summary>
    Private Sub PopulateRoomTypes()

        Dim bFormCurrentLoad As Boolean
        ' The caller's bFormLoaded value is kept so it can be restored at the end. It is then set
        ' False so the season row-change handler ignores events during the rebuild.
        bFormCurrentLoad = bFormLoaded
        bFormLoaded = False

        grdILRT.Clear(ClearFlags.All)
        ' Row 0 is the header. The fill below starts again from the header alone, so each
        ' appended row holds a room type and no empty row stays at the end.
        grdILRT.Rows.Count = 2

        ' Column layout: 0 hidden room-type ID, 1 name, 2 total rooms, 3 editable cutoff, 4 hidden
        ' cutoff row ID, 5 hidden Boolean edit flag, 6 editable threshold. ApplyRoomTypes reads
        ' the same columns.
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

        grdILRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter

        grdILRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdILRT.Cols(2).TextAlign = TextAlignEnum.RightCenter
        grdILRT.Cols(3).TextAlign = TextAlignEnum.RightCenter

        grdILRT.Cols(0).DataType = GetType(Integer)
        grdILRT.Cols(1).DataType = GetType(String)
        grdILRT.Cols(2).DataType = GetType(Integer)
        grdILRT.Cols(3).DataType = GetType(Integer)
        grdILRT.Cols(4).DataType = GetType(Integer)
        grdILRT.Cols(5).DataType = GetType(Boolean)
        grdILRT.Cols(6).DataType = GetType(Integer)

        PaintGrid(grdILRT, 0, 1, 0, (grdILRT.Cols.Count() - 1), -1, -1, -1, -1)

        grdILRT.Cols(1).Width = 64
        grdILRT.Cols(2).Width = 64
        grdILRT.Cols(3).Width = 64
        grdILRT.Cols(6).Width = 75

        grdILRT(0, 1) = m_sMsg_5_UC_VM_RT
        grdILRT(0, 2) = m_sMsg_5_UC_N_RMS
        grdILRT(0, 3) = m_sMsg_7_UC_N_CLOSE
        grdILRT(0, 6) = m_sMsg_9_UC_THRESHOLD

        ' Users may re-sort the rows. ApplyRoomTypes reads each row's own ID columns, so row order
        ' does not matter.
        grdILRT.AllowSorting = AllowSortingEnum.Free
        grdILRT.ShowSortPosition = ShowSortPositionEnum.Span

        ' With no season selected the panels are hidden and the grid keeps only the header and one
        ' blank row.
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

            Dim i As Integer
            mdtVMRT = RateTiger.GetVMRoomTypes(m_iSelectedSeasonID)


            i = 0
            ' Drops the blank row left from the layout step, so row i + 1 holds data row i.
            grdILRT.Rows.Count = 1
            bFormLoaded = False
            While i < mdtVMRT.Rows.Count
                grdILRT.Rows.Add()
                grdILRT(i + 1, 0) = CInt(mdtVMRT.Rows(i)("VM_RT_RoomTypeID"))
                grdILRT(i + 1, 1) = CStr(mdtVMRT.Rows(i)("VM_RT_RoomType"))
                grdILRT(i + 1, 2) = CInt(mdtVMRT.Rows(i)("TotalNumberRooms"))
                grdILRT(i + 1, 3) = CInt(mdtVMRT.Rows(i)("Cutoff"))
                ' A CutoffID of -1 tells ApplyRoomTypes that this room type has no stored cutoff
                ' row yet, so a new row is inserted instead of updated.
                grdILRT(i + 1, 4) = CInt(mdtVMRT.Rows(i)("CutoffID"))
                ' Loaded rows start unflagged. Only later edits mark them for ApplyRoomTypes.
                grdILRT(i + 1, 5) = False
                grdILRT(i + 1, 6) = CInt(mdtVMRT.Rows(i)("Threshold"))
                i += 1
            End While

            If mdtVMRT.Rows.Count > 0 Then
                ' The first room type becomes the default selection, with both its IDs set before
                ' PopulateAllocations is called. An empty result leaves both IDs at -1.
                m_iSelected_VM_RTID = mdtVMRT.Rows(0)("VM_RT_RoomTypeID")
                m_iSelected_VM_RoomTypeID = mdtVMRT.Rows(0)("VM_RoomTypeID")
                PopulateAllocations()
            End If

            If grdILRT.Visible = False Then grdILRT.Visible = True
            If grdILRT.Enabled = False Then grdILRT.Enabled = True

        End If
        ' The caller's value is restored rather than set to True, so a call made while the form is
        ' still loading leaves the flag off.
        bFormLoaded = bFormCurrentLoad

    End Sub


    ''' <summary>
    ''' Writes every season row flagged in column 10 in one UpdateTable call. Rows with ID -1 are
    ''' inserted and existing rows are edited in place.
    ''' </summary>
    Private Sub ApplySeasons()

        Dim drCur As DataRow
        Dim drv As DataRowView
        Dim dView As DataView
        Dim sTmp As String


        Dim iIndx As Integer = 1
        Dim bUpdate As Boolean = False

        Dim dtSeasons As DataTable = RateTiger.GetVMSeasonUpdate(0)

        Do While iIndx < grdSeasons.Rows.Count

            If CBool(grdSeasons(iIndx, 10)) = True Then
                If CInt(grdSeasons(iIndx, 0)) = -1 Then
                    drCur = dtSeasons.NewRow()
                    drCur("SeasonID") = CStr(grdSeasons(iIndx, 11))
                    ' When column 3 holds 1, the tier is stored as null. Otherwise column 4 is
                    ' stored, unless it is -1, which also becomes null.
                    If CInt(grdSeasons(iIndx, 3)) = 1 Then
                        drCur("TierLevelID") = DBNull.Value
                    Else
                        If CInt(grdSeasons(iIndx, 4)) <> -1 Then
                            drCur("TierLevelID") = CInt(grdSeasons(iIndx, 4))
                        Else
                            drCur("TierLevelID") = DBNull.Value
                        End If
                    End If
                    ' In columns 5 to 8, -1 means no code chosen and is stored as DBNull. Other
                    ' values are written as strings.
                    If grdSeasons(iIndx, 5) <> -1 Then
                        drCur("WD_ConfirmCodeID") = CStr(grdSeasons(iIndx, 5))
                    Else
                        drCur("WD_ConfirmCodeID") = DBNull.Value
                    End If
                    If grdSeasons(iIndx, 6) <> -1 Then
                        drCur("WE_ConfirmCodeID") = CStr(grdSeasons(iIndx, 6))
                    Else
                        drCur("WE_ConfirmCodeID") = DBNull.Value
                    End If
                    If grdSeasons(iIndx, 7) <> -1 Then
                        drCur("WD_CXLCodeID") = CStr(grdSeasons(iIndx, 7))
                    Else
                        drCur("WD_CXLCodeID") = DBNull.Value
                    End If
                    If grdSeasons(iIndx, 8) <> -1 Then
                        drCur("WE_CXLCodeID") = CStr(grdSeasons(iIndx, 8))
                    Else
                        drCur("WE_CXLCodeID") = DBNull.Value
                    End If
                    ' Column 9 becomes Reopen: 1 only when the cell equals 1, otherwise 0.
                    If CInt(grdSeasons(iIndx, 9)) = 1 Then
                        drCur("Reopen") = 1
                    Else
                        drCur("Reopen") = 0
                    End If
                    dtSeasons.Rows.Add(drCur)
                    bUpdate = True
                    ' Builds "start~end~0~RACK" from columns 1 and 2. The escaped slash in
                    ' "MM\/dd\/yy" prints a literal "/" whatever the culture's date separator.
                    ' Insert(0) places each new command first, so commands end up in reverse grid
                    ' order.
                    sTmp = Format(CDate(grdSeasons(iIndx, 1)), "MM\/dd\/yy") & "~" & Format(CDate(grdSeasons(iIndx, 2)), "MM\/dd\/yy") & "~" & "0" & "~" & "RACK"
                    m_aCmdList.Insert(0, (New ComboArray(sTmp, 4)))
                Else
                    ' Edits only rows whose VM_RT_SeasonID matches column 0. With no match,
                    ' nothing is changed and no command is queued. Each matching row queues its
                    ' own command.
                    dView = New DataView(dtSeasons, "VM_RT_SeasonID=" & CStr(grdSeasons(iIndx, 0)), "VM_RT_SeasonID", DataViewRowState.CurrentRows)
                    For Each drv In dView
                        drv.BeginEdit()
                        If CInt(grdSeasons(iIndx, 3)) = 1 Then
                            drv("TierLevelID") = DBNull.Value
                        Else
                            If CInt(grdSeasons(iIndx, 4)) <> -1 Then
                                drv("TierLevelID") = CInt(grdSeasons(iIndx, 4))
                            Else
                                drv("TierLevelID") = DBNull.Value
                            End If
                        End If
                        If grdSeasons(iIndx, 5) <> -1 Then
                            drv("WD_ConfirmCodeID") = CStr(grdSeasons(iIndx, 5))
                        Else
                            drv("WD_ConfirmCodeID") = DBNull.Value
                        End If
                        If grdSeasons(iIndx, 6) <> -1 Then
                            drv("WE_ConfirmCodeID") = CStr(grdSeasons(iIndx, 6))
                        Else
                            drv("WE_ConfirmCodeID") = DBNull.Value
                        End If
                        If grdSeasons(iIndx, 7) <> -1 Then
                            drv("WD_CXLCodeID") = CStr(grdSeasons(iIndx, 7))
                        Else
                            drv("WD_CXLCodeID") = DBNull.Value
                        End If
                        If grdSeasons(iIndx, 8) <> -1 Then
                            drv("WE_CXLCodeID") = CStr(grdSeasons(iIndx, 8))
                        Else
                            drv("WE_CXLCodeID") = DBNull.Value
                        End If
                        If CInt(grdSeasons(iIndx, 9)) = 1 Then
                            drv("Reopen") = 1
                        Else
                            drv("Reopen") = 0
                        End If
                        drv.EndEdit()
                        bUpdate = True
                        sTmp = Format(CDate(grdSeasons(iIndx, 1)), "MM\/dd\/yy") & "~" & Format(CDate(grdSeasons(iIndx, 2)), "MM\/dd\/yy") & "~" & "0" & "~" & "RACK"
                        m_aCmdList.Insert(0, (New ComboArray(sTmp, 4)))
                    Next
                End If
            End If
            ' The flag is cleared for every row visited, whether changed or not, before
            ' UpdateTable runs.
            grdSeasons(iIndx, 10) = False
            iIndx = iIndx + 1
        Loop
        ' The table is written only when something changed. AcceptChanges then marks its rows
        ' unchanged.
        If bUpdate Then
            BelroVan.Business.RateTiger.UpdateTable(dtSeasons)
            dtSeasons.AcceptChanges()
        End If

    End Sub

    ''' <summary>
    ''' Saves flagged rows of grdILRT as cutoff rows for m_iSelectedSeasonID. It must run while that
    ''' field and the season dates still belong to the season whose rows are shown.
    ''' </summary>
    Private Sub ApplyRoomTypes()
        Dim dtIL As DataTable = New DataTable()
        Dim drCur As DataRow
        Dim iIndx As Integer = 1
        Dim bUpdate As Boolean = False
        Dim dView As DataView

        ' The <= 0 test also covers -1, the value for an unsaved or cleared season.
        If m_iSelectedSeasonID <= 0 Then
            Exit Sub
        End If

        dtIL = RateTiger.GetCutoffBySeason(m_iSelectedSeasonID)

        Do While iIndx < grdILRT.Rows.Count()
            ' Each flagged row queues "start~end~RoomTypeName~", with an empty last field, using
            ' the dates of the selected season.
            If CBool(grdILRT(iIndx, 5)) = True Then
                'Threshold insert
                Dim sRTList As String = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" &
                                Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & CStr(grdILRT(iIndx, 1)) & "~"
                m_aCmdList.Insert(0, (New ComboArray(sRTList, 4)))
                ' A known cutoff ID updates RTCutoff and Threshold on the matching row(s) of the
                ' season's cutoff table.
                If CInt(grdILRT(iIndx, 4)) <> -1 Then
                    dView = New DataView(dtIL, "VM_RT_CutoffID=" & CStr(grdILRT(iIndx, 4)), "VM_RT_CutoffID", DataViewRowState.CurrentRows)
                    For Each drv As DataRowView In dView
                        drv.BeginEdit()
                        drv("RTCutoff") = CInt(grdILRT(iIndx, 3))
                        drv("Threshold") = CInt(grdILRT(iIndx, 6))
                        drv.EndEdit()
                        bUpdate = True
                    Next
                Else
                    drCur = dtIL.NewRow()
                    ' Grid column 0 holds VM_RT_RoomTypeID. GetVMRoomTypeID maps it to the
                    ' VM_RoomTypeID that the cutoff table stores.
                    drCur("VM_RoomTypeID") = RateTiger.GetVMRoomTypeID(CInt(grdILRT(iIndx, 0)))
                    drCur("VM_RT_SeasonID") = m_iSelectedSeasonID
                    drCur("RTCutoff") = CInt(grdILRT(iIndx, 3))
                    drCur("Threshold") = CInt(grdILRT(iIndx, 6))
                    dtIL.Rows.Add(drCur)
                    bUpdate = True
                End If
                grdILRT(iIndx, 5) = False
            End If

            grdILRT(iIndx, 5) = False
            iIndx = iIndx + 1
        Loop
        ' A single UpdateTable call writes all inserts and edits. AcceptChanges then marks the
        ' local rows unchanged.
        If bUpdate Then
            BelroVan.Business.RateTiger.UpdateTable(dtIL)
            dtIL.AcceptChanges()
        End If
    End Sub

End Class
