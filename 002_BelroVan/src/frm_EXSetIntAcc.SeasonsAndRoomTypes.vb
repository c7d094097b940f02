' Handles the seasons grid and the room-type grid of the form: moving to another season row first
' writes back pending edits for the season being left, then reloads the room-type grid for the new
' one. grdSeasons_BeforeRowColChange drives this by calling ApplyDiscounts and ApplyRoomTypes
' while the m_ season fields still hold the old season, and only then copying the new row's IDs
' into them and calling PopulateRoomTypes. Both grids mark edited rows with a Boolean dirty column
' (10 in grdSeasons, 5 in grdEXRT). ApplySeasons and ApplyRoomTypes save only marked rows, clear
' the marks and push a date-range command to the front of m_aCmdList for each saved row. Row 0 of
' each grid is the header, so data starts at row 1.
Option Compare Text
Imports C1.Win.C1FlexGrid
Partial Public Class frm_EXSetIntAcc
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Runs before the seasons grid's selection moves, and does nothing while bFormLoaded is False,
    ''' which PopulateRoomTypes uses to silence it during its rebuild. e.NewRange.r2 is the row
    ''' being entered and e.OldRange.r2 the row being left.
    ''' </summary>
    Private Sub grdSeasons_BeforeRowColChange(sender As Object, e As RangeEventArgs) Handles grdSeasons.BeforeRowColChange


        If bFormLoaded Then
            m_RowSeason = e.NewRange.r2
            ' On first initialisation the selection is taken from grid row 1, the first data row,
            ' whatever row is being entered. Room type and allocation tracking are reset to -1 so
            ' nothing from an earlier selection carries over.
            If m_bFirstInit AndAlso mdtSeasons.Rows.Count > 0 Then
                m_iSelectedSeasonID = grdSeasons.Item(1, 0)
                m_iSelectedVMSeasonID = grdSeasons.Item(1, 11)
                m_iWDConfirmID = grdSeasons.Item(1, 12)
                m_iWEConfirmID = grdSeasons.Item(1, 13)
                m_iWDCXLID = grdSeasons.Item(1, 14)
                m_iWECXLID = grdSeasons.Item(1, 15)
                m_iSelected_EXRTID = -1
                m_iSelected_VMRTID = -1
                m_LastAllocRowChanged = -1

                PopulateRoomTypes()
            Else
                ' Acts only when the row really changes and the grid has at least one data row
                ' besides the header; the non-short-circuit And evaluates both sides.
                If e.OldRange.r2 <> e.NewRange.r2 And grdSeasons.Rows.Count > 1 Then
                    If e.NewRange.r2 > 0 Then
                        ' A different, already saved season (ID not -1) was entered. Re-entering
                        ' the same season falls through both branches and changes nothing.
                        If m_iSelectedSeasonID <> CInt(grdSeasons.Item(e.NewRange.r2, 0)) _
                                AndAlso CInt(grdSeasons.Item(e.NewRange.r2, 0)) <> -1 Then

                            ' Saving must come before the fields below are overwritten:
                            ' ApplyRoomTypes reads m_iSelectedSeasonID and the season dates, so
                            ' this order writes the pending edits to the season being left, not
                            ' the one being entered.
                            ApplyDiscounts()
                            ApplyRoomTypes()
                            m_iSelectedSeasonID = grdSeasons.Item(e.NewRange.r2, 0)
                            m_iSelectedVMSeasonID = grdSeasons.Item(e.NewRange.r2, 11)
                            ' Columns 1 and 2 hold the season's start and end dates, used later by
                            ' ApplyRoomTypes for its command strings; columns 11 to 15 hold the VM
                            ' season ID and the four confirmation and cancellation IDs.
                            m_dSeasonStartDate = grdSeasons.Item(e.NewRange.r2, 1)
                            m_dSeasonEndDate = grdSeasons.Item(e.NewRange.r2, 2)
                            m_iWDConfirmID = grdSeasons.Item(e.NewRange.r2, 12)
                            m_iWEConfirmID = grdSeasons.Item(e.NewRange.r2, 13)
                            m_iWDCXLID = grdSeasons.Item(e.NewRange.r2, 14)
                            m_iWECXLID = grdSeasons.Item(e.NewRange.r2, 15)
                            m_iSelected_EXRTID = -1
                            m_iSelected_VMRTID = -1

                            PopulateRoomTypes()

                        ElseIf CInt(grdSeasons.Item(e.NewRange.r2, 0)) = -1 Then


                            ApplyDiscounts()
                            ApplyRoomTypes()

                            m_iSelectedSeasonID = -1
                            m_iSelectedVMSeasonID = -1
                            m_iSelected_EXRTID = -1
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
                        ' Row 0 is the header: the selection is cleared as above and the room-type
                        ' grid is emptied, without saving pending edits first.
                        m_iSelectedSeasonID = -1
                        m_iSelectedVMSeasonID = -1
                        m_iSelected_EXRTID = -1
                        m_iSelected_VMRTID = -1
                        m_iWDConfirmID = -1
                        m_iWEConfirmID = -1
                        m_iWDCXLID = -1
                        m_iWECXLID = -1
                        GroupBox5.Visible = False
                        GroupBox6.Visible = False
                        GroupBox5.Enabled = False
                        GroupBox6.Enabled = False
                        grdEXRT.Clear()

                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds grdEXRT for m_iSelectedSeasonID and selects its first room type. bFormLoaded is
    ''' forced False for the duration and restored from bHoldFormLoaded at the end, so handlers that
    ''' check it, such as grdSeasons_BeforeRowColChange, ignore the changes made here. Restoring the
    ''' held value, instead of setting True, keeps a caller's False intact.
    ''' </summary>
    Private Sub PopulateRoomTypes()

        Dim iCounter As Integer
        Dim bHoldFormLoaded As Boolean = bFormLoaded

        bFormLoaded = False

        grdEXRT.Clear()
        grdEXRT.Rows.Count = 2

        ' Column layout: 0 hidden EX room type ID, 1 room type name, 2 total rooms, 3 editable
        ' cutoff, 4 hidden cutoff ID, 5 hidden Boolean dirty flag, 6 editable threshold.
        grdEXRT.Cols(0).AllowEditing = False
        grdEXRT.Cols(0).Visible = False
        grdEXRT.Cols(1).AllowEditing = False
        grdEXRT.Cols(2).Visible = True
        grdEXRT.Cols(2).AllowEditing = False
        grdEXRT.Cols(3).Visible = True
        grdEXRT.Cols(3).AllowEditing = True
        grdEXRT.Cols(4).Visible = False
        grdEXRT.Cols(4).AllowEditing = False
        grdEXRT.Cols(5).Visible = False
        grdEXRT.Cols(5).AllowEditing = False
        grdEXRT.Cols(6).Visible = True
        grdEXRT.Cols(6).AllowEditing = True
        grdEXRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdEXRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdEXRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdEXRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdEXRT.Cols(2).TextAlign = TextAlignEnum.RightCenter
        grdEXRT.Cols(3).TextAlign = TextAlignEnum.RightCenter
        grdEXRT.Cols(0).DataType = GetType(System.Int32)
        grdEXRT.Cols(1).DataType = GetType(System.String)
        grdEXRT.Cols(2).DataType = GetType(System.Int32)
        grdEXRT.Cols(3).DataType = GetType(System.Int32)
        grdEXRT.Cols(4).DataType = GetType(System.Int32)
        grdEXRT.Cols(5).DataType = GetType(System.Boolean)
        grdEXRT.Cols(6).DataType = GetType(System.Int32)

        PaintGrid(grdEXRT, 0, 1, 0, grdEXRT.Cols.Count - 1, -1, -1, -1, -1)

        grdEXRT.Cols(1).Width = 64
        grdEXRT.Cols(2).Width = 64
        grdEXRT.Cols(3).Width = 64
        grdEXRT.Cols(6).Width = 75

        ' Row 0 is the fixed header row; only visible columns get captions, so the hidden columns
        ' 0, 4 and 5 stay blank.
        grdEXRT.Item(0, 1) = m_sMsg_5_UC_VM_RT
        grdEXRT.Item(0, 2) = m_sMsg_5_UC_N_RMS
        grdEXRT.Item(0, 3) = m_sMsg_7_UC_N_CLOSE
        grdEXRT.Item(0, 6) = m_sMsg_9_UC_THRESHOLD


        grdEXRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdEXRT.ShowSortPosition = ShowSortPositionEnum.Both

        ' -1 means no saved season is selected, so the room-type panels stay hidden and the grid
        ' keeps only the header set up above.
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

            mdtEXRT = Business.Expedia.GetEXRoomTypes(m_iSelectedSeasonID)

            iCounter = 0
            ' Grid row i+1 holds table row i, leaving row 0 for the header; three room types, for
            ' example, give data rows 1 to 3 and Rows.Count 4.
            grdEXRT.Rows.Count = 1
            bFormLoaded = False
            While iCounter < mdtEXRT.Rows.Count


                grdEXRT.Rows.Add()
                grdEXRT.Item(iCounter + 1, 0) = CInt(mdtEXRT.Rows(iCounter)("EX_RoomTypeID"))
                grdEXRT.Item(iCounter + 1, 1) = CStr(mdtEXRT.Rows(iCounter)("RoomType"))
                grdEXRT.Item(iCounter + 1, 2) = CInt(mdtEXRT.Rows(iCounter)("TotalNumberRooms"))
                grdEXRT.Item(iCounter + 1, 3) = CInt(mdtEXRT.Rows(iCounter)("Cutoff"))
                ' ApplyRoomTypes treats a cutoff ID of -1 as a room type with no stored cutoff row
                ' for this season and inserts one instead of editing.
                grdEXRT.Item(iCounter + 1, 4) = CInt(mdtEXRT.Rows(iCounter)("CutoffID"))
                ' Freshly loaded rows start clean; ApplyRoomTypes saves only rows whose flag is
                ' True.
                grdEXRT.Item(iCounter + 1, 5) = False
                grdEXRT.Item(iCounter + 1, 6) = CInt(mdtEXRT.Rows(iCounter)("Threshold"))

                iCounter = iCounter + 1

            End While

            ' The first room type becomes the selection and its allocations are loaded. With no
            ' room types, m_iSelected_EXRTID and m_iSelected_VMRTID keep the caller's values,
            ' which grdSeasons_BeforeRowColChange always sets to -1 before calling.
            If mdtEXRT.Rows.Count > 0 Then
                m_iSelected_EXRTID = mdtEXRT.Rows(0)("EX_RoomTypeID")
                m_iSelected_VMRTID = mdtEXRT.Rows(0)("VM_RoomTypeID")
                PopulateAllocations()
            End If

            If grdEXRT.Visible = False Then grdEXRT.Visible = True
            If grdEXRT.Enabled = False Then grdEXRT.Enabled = True

        End If

        bFormLoaded = bHoldFormLoaded

    End Sub


    ''' <summary>
    ''' Writes every dirty row of grdSeasons into the season table loaded by GetEXSeasonUpdate(0)
    ''' and sends it in one UpdateTable call. Rows with ID -1 become new table rows; other rows
    ''' update the table rows whose EX_SeasonID equals column 0.
    ''' </summary>
    Private Sub ApplySeasons()

        Dim dtSeasons As New DataTable
        Dim drSeasons As DataRow
        Dim rows As DataRowView
        Dim iCounter As Integer = 1
        Dim bChange As Boolean = False
        Dim sCommand As String

        dtSeasons = Business.Expedia.GetEXSeasonUpdate(0)

        While iCounter < grdSeasons.Rows.Count()

            ' Column 10 is the dirty flag; unmarked rows are skipped but still have the flag reset
            ' below.
            If CBool(grdSeasons.Item(iCounter, 10)) = True Then
                If CInt(grdSeasons.Item(iCounter, 0)) = -1 Then
                    ' New Rows
                    drSeasons = dtSeasons.NewRow
                    drSeasons("SeasonID") = CStr(grdSeasons.Item(iCounter, 11))
                    ' Column 3 equal to 1 forces TierLevelID to null whatever column 4 holds;
                    ' otherwise column 4 is used unless it is -1. Columns 5 to 8 follow the same
                    ' rule, with -1 stored as null.
                    If CInt(grdSeasons.Item(iCounter, 3)) = 1 Then
                        drSeasons("TierLevelID") = Convert.DBNull
                    ElseIf CInt(grdSeasons.Item(iCounter, 4)) <> -1 Then
                        drSeasons("TierLevelID") = CInt(grdSeasons.Item(iCounter, 4))
                    Else
                        drSeasons("TierLevelID") = Convert.DBNull
                    End If
                    If grdSeasons.Item(iCounter, 5) <> -1 Then
                        drSeasons("WD_ConfirmCodeID") = CStr(grdSeasons.Item(iCounter, 5))
                    Else
                        drSeasons("WD_ConfirmCodeID") = Convert.DBNull
                    End If
                    If grdSeasons.Item(iCounter, 6) <> -1 Then
                        drSeasons("WE_ConfirmCodeID") = CStr(grdSeasons.Item(iCounter, 6))
                    Else
                        drSeasons("WE_ConfirmCodeID") = Convert.DBNull
                    End If
                    If grdSeasons.Item(iCounter, 7) <> -1 Then
                        drSeasons("WD_CXLCodeID") = CStr(grdSeasons.Item(iCounter, 7))
                    Else
                        drSeasons("WD_CXLCodeID") = Convert.DBNull
                    End If
                    If grdSeasons.Item(iCounter, 8) <> -1 Then
                        drSeasons("WE_CXLCodeID") = CStr(grdSeasons.Item(iCounter, 8))
                    Else
                        drSeasons("WE_CXLCodeID") = Convert.DBNull
                    End If
                    If CInt(grdSeasons.Item(iCounter, 9)) = 1 Then
                        drSeasons("Reopen") = 1
                    Else
                        drSeasons("Reopen") = 0
                    End If

                    dtSeasons.Rows.Add(drSeasons)

                    bChange = True
                    ' The command has the shape start~end~0~RACK, with two-digit years. The "/" in
                    ' the pattern is escaped, so it stays a slash under any culture's date separator.
                    sCommand = Format(CDate(grdSeasons.Item(iCounter, 1)), "MM\/dd\/yy") _
                        & "~" & Format(CDate(grdSeasons.Item(iCounter, 2)), "MM\/dd\/yy") & "~0~RACK"
                    ' Inserting at index 0 puts the newest command first, so rows saved in one
                    ' pass end up in m_aCmdList in reverse grid order.
                    m_aCmdList.Insert(0, New Business.ComboArray(sCommand, 4))

                Else  ' Update the Datarow.

                    ' If no table row matches the ID, the loop body never runs, so the row is
                    ' neither saved nor queued as a command, though its dirty flag is still
                    ' cleared.
                    Dim dataView As DataView = New DataView(dtSeasons, _
                        "EX_SeasonID=" & CStr(grdSeasons.Item(iCounter, 0)), "EX_SeasonID", DataViewRowState.CurrentRows)

                    ' Get an enumerator to the view's contents.
                    For Each rows In dataView

                        ' Start the editing process on the current row.
                        rows.BeginEdit()

                        If CInt(grdSeasons.Item(iCounter, 3)) = 1 Then
                            rows("TierLevelID") = Convert.DBNull
                        ElseIf CInt(grdSeasons.Item(iCounter, 4)) <> -1 Then
                            rows("TierLevelID") = CInt(grdSeasons.Item(iCounter, 4))
                        Else
                            rows("TierLevelID") = Convert.DBNull
                        End If
                        If grdSeasons.Item(iCounter, 5) <> -1 Then
                            rows("WD_ConfirmCodeID") = CStr(grdSeasons.Item(iCounter, 5))
                        Else
                            rows("WD_ConfirmCodeID") = Convert.DBNull
                        End If
                        If grdSeasons.Item(iCounter, 6) <> -1 Then
                            rows("WE_ConfirmCodeID") = CStr(grdSeasons.Item(iCounter, 6))
                        Else
                            rows("WE_ConfirmCodeID") = Convert.DBNull
                        End If
                        If grdSeasons.Item(iCounter, 7) <> -1 Then
                            rows("WD_CXLCodeID") = CStr(grdSeasons.Item(iCounter, 7))
                        Else
                            rows("WD_CXLCodeID") = Convert.DBNull
                        End If
                        If grdSeasons.Item(iCounter, 8) <> -1 Then
                            rows("WE_CXLCodeID") = CStr(grdSeasons.Item(iCounter, 8))
                        Else
                            rows("WE_CXLCodeID") = Convert.DBNull
                        End If
                        If CInt(grdSeasons.Item(iCounter, 9)) = 1 Then
                            rows("Reopen") = 1
                        Else
                            rows("Reopen") = 0
                        End If

                        ' Apply the changes to the underlying table.
                        rows.EndEdit()
                        bChange = True
                        sCommand = Format(CDate(grdSeasons.Item(iCounter, 1)), "MM\/dd\/yy") _
                           & "~" & Format(CDate(grdSeasons.Item(iCounter, 2)), "MM\/dd\/yy") & "~0~RACK"
                        m_aCmdList.Insert(0, New Business.ComboArray(sCommand, 4))
                    Next

                End If

            End If

            ' Cleared on every row, dirty or not.
            grdSeasons.Item(iCounter, 10) = False

            iCounter = iCounter + 1

        End While

        ' The table is sent only when at least one row was added or edited; AcceptChanges then
        ' marks its rows unchanged so they are not sent again.
        If bChange Then
            ' Send the update to the database.
            Business.Expedia.UpdateTable(dtSeasons)
            dtSeasons.AcceptChanges()
        End If

    End Sub

    ''' <summary>
    ''' Saves the dirty rows of grdEXRT as cutoff rows of m_iSelectedSeasonID. It does nothing for
    ''' IDs of 0 or below, which covers -1 for no season or an unsaved one. The caller must invoke
    ''' it while m_iSelectedSeasonID, m_dSeasonStartDate and m_dSeasonEndDate still describe the
    ''' season whose room types are shown.
    ''' </summary>
    Private Sub ApplyRoomTypes()

        Dim dtCutoff As New DataTable
        Dim drCutoff As DataRow
        Dim dvCutoff As DataView
        Dim Row As DataRowView
        Dim iCounter As Integer = 1
        Dim bChange As Boolean = False

        If m_iSelectedSeasonID > 0 Then
            dtCutoff = Business.Expedia.GetCutoffBySeason(m_iSelectedSeasonID)
            While iCounter < grdEXRT.Rows.Count
                If CBool(grdEXRT.Item(iCounter, 5)) = True Then
                    ' Unlike ApplySeasons, the third field of the command is the room type name
                    ' from column 1 instead of 0. The command is queued even when no matching
                    ' cutoff row is found below.
                    Dim sCommand As String = Format(m_dSeasonStartDate, "MM\/dd\/yy") _
                                                & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" _
                                                & CStr(grdEXRT.Item(iCounter, 1)) & "~RACK"
                    m_aCmdList.Insert(0, New Business.ComboArray(sCommand, 4))

                    ' Column 4 holds the stored cutoff row's ID; -1 means the room type has no
                    ' cutoff row for this season yet, so the Else branch creates one.
                    If CInt(grdEXRT.Item(iCounter, 4)) <> -1 Then
                        dvCutoff = New DataView(dtCutoff, _
                            "EX_CutoffID=" & CStr(grdEXRT.Item(iCounter, 4)), "EX_CutoffID", DataViewRowState.CurrentRows)

                        ' Get an enumerator to the view's contents.
                        For Each Row In dvCutoff

                            Row.BeginEdit()
                            Row.Item("RTCutoff") = CInt(grdEXRT.Item(iCounter, 3))
                            Row("Threshold") = CInt(grdEXRT.Item(iCounter, 6))
                            Row.EndEdit()

                            bChange = True
                        Next

                    Else


                        drCutoff = dtCutoff.NewRow

                        ' The new row is keyed by the VM room type ID looked up from the EX room
                        ' type ID in column 0, together with the selected season.
                        drCutoff("VM_RoomTypeID") = Business.Expedia.GetVMRoomTypeID(CInt(grdEXRT.Item(iCounter, 0)))
                        drCutoff("EX_SeasonID") = m_iSelectedSeasonID
                        drCutoff("RTCutoff") = CInt(grdEXRT.Item(iCounter, 3))
                        drCutoff("Threshold") = CInt(grdEXRT.Item(iCounter, 6))

                        dtCutoff.Rows.Add(drCutoff)

                        bChange = True

                    End If

                    grdEXRT.Item(iCounter, 5) = False
                End If

                ' Clears the flag on every row, dirty or not, before moving on.
                grdEXRT.Item(iCounter, 5) = False
                iCounter = iCounter + 1

            End While

            ' Nothing is sent unless a cutoff row was edited or added; AcceptChanges then marks
            ' the table's rows unchanged.
            If bChange Then
                ' Send the update to the database.
                Business.Expedia.UpdateTable(dtCutoff)
                dtCutoff.AcceptChanges()
            End If

        End If

    End Sub
End Class
