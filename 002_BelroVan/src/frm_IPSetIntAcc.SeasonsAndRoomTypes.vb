' Saves and reloads the season and room-type grids of frm_IPSetIntAcc. When the selected row of
' grdSeasons changes, grdSeasons_BeforeRowColChange first writes pending discount and room-type
' edits for the outgoing season. It then copies the new row's IDs into the form's m_ fields and
' calls PopulateRoomTypes, which rebuilds grdILRT from GetIPRoomTypes and loads allocations for
' its first room type. ApplySeasons and ApplyRoomTypes turn rows whose change-flag column is True
' into new or edited DataRows, save them with UpdateTable and push a tilde-separated entry at the
' front of m_aCmdList for each. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text

Imports BelroVan.Business.ComboArray
Imports BelroVan.Shared
Imports BelroVan.Controls

Partial Public Class frm_IPSetIntAcc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs before grdSeasons moves its cursor and does nothing until bFormLoaded is True, which
    ''' PopulateRoomTypes also clears while it rebuilds grids.
    ''' </summary>
    Private Sub grdSeasons_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdSeasons.BeforeRowColChange
        If bFormLoaded = True Then
            ' r2 is the last row of the new selection, stored even when none of the branches below
            ' runs.
            m_RowSeason = e.NewRange.r2

            ' During first initialisation the first data row, row 1, is taken as the selected
            ' season whichever row the cursor is moving to, and the season dates are not read in
            ' this branch.
            If m_bFirstInit = True AndAlso mdtSeasons.Rows.Count > 0 Then
                m_iSelectedSeasonID = grdSeasons(1, 0)
                m_iSelectedVMSeasonID = grdSeasons(1, 11)
                m_iWDConfirmID = grdSeasons(1, 12)
                m_iWEConfirmID = grdSeasons(1, 13)
                m_iWDCXLID = grdSeasons(1, 14)
                m_iWECXLID = grdSeasons(1, 15)
                m_iSelected_IPRTID = -1
                m_iSelected_VMRTID = -1
                m_LastAllocRowChanged = -1
                PopulateRoomTypes()
            ElseIf e.OldRange.r2 <> e.NewRange.r2 And grdSeasons.Rows.Count > 1 Then

                ' Row 0 is the header; moving there falls to the Else below, which clears the
                ' selection without calling ApplyRoomTypes.
                If e.NewRange.r2 > 0 Then
                    ' Moving to another row of the same season does nothing, and the -1 test keeps
                    ' unsaved new season rows out of this branch.
                    If m_iSelectedSeasonID <> CInt(grdSeasons(e.NewRange.r2, 0)) AndAlso CInt(grdSeasons(e.NewRange.r2, 0)) <> -1 Then
                        ' The saves must come before m_iSelectedSeasonID is overwritten, because
                        ' ApplyRoomTypes writes grdILRT's flagged rows against the current season
                        ' ID and dates; the reverse order would file the old season's cutoffs
                        ' under the new one.
                        ApplyDiscounts()
                        ApplyRoomTypes()
                        m_iSelectedSeasonID = grdSeasons(e.NewRange.r2, 0)
                        m_iSelectedVMSeasonID = grdSeasons(e.NewRange.r2, 11)
                        ' These dates are used by ApplyRoomTypes to build its command text for
                        ' this season.
                        m_dSeasonStartDate = CDate(grdSeasons(e.NewRange.r2, 1))
                        m_dSeasonEndDate = CDate(grdSeasons(e.NewRange.r2, 2))


                        ' Columns 12 to 15 hold the confirm and cancellation IDs kept in these
                        ' fields, while ApplySeasons writes columns 5 to 8 to the database.
                        m_iWDConfirmID = grdSeasons(e.NewRange.r2, 12)
                        m_iWEConfirmID = grdSeasons(e.NewRange.r2, 13)
                        m_iWDCXLID = grdSeasons(e.NewRange.r2, 14)
                        m_iWECXLID = grdSeasons(e.NewRange.r2, 15)
                        m_iSelected_IPRTID = -1
                        m_iSelected_VMRTID = -1
                        PopulateRoomTypes()

                    ElseIf CInt(grdSeasons(e.NewRange.r2, 0)) = -1 Then
                        ' An ID of -1 marks a season row not yet saved by ApplySeasons; the
                        ' outgoing season's edits are still saved, then room-type editing is
                        ' hidden because no room types can belong to the new row yet. grdILRT
                        ' keeps its old rows until the next PopulateRoomTypes.
                        ApplyDiscounts()
                        ApplyRoomTypes()
                        m_iSelectedSeasonID = -1
                        m_iSelectedVMSeasonID = -1
                        m_iSelected_IPRTID = -1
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
                    ' Reached for the header row; grdILRT is cleared here without ApplyRoomTypes,
                    ' so any flagged rows in it are dropped.
                    m_iSelectedSeasonID = -1
                    m_iSelectedVMSeasonID = -1
                    m_iSelected_IPRTID = -1
                    m_iSelected_VMRTID = -1
                    m_iWDConfirmID = -1
                    m_iWEConfirmID = -1
                    m_iWDCXLID = -1
                    m_iWECXLID = -1
                    GroupBox5.Visible = False
                    GroupBox6.Visible = False
                    GroupBox5.Enabled = False
                    GroupBox6.Enabled = False
                    grdILRT.Clear()
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Rebuilds grdILRT for m_iSelectedSeasonID and, when that season has room types, selects the
    ''' first one and calls PopulateAllocations. Callers set m_iSelected_IPRTID and
    ''' m_iSelected_VMRTID to -1 first, so both stay -1 when the season has no room types.
    ''' </summary>
    Private Sub PopulateRoomTypes()

        Dim bf As Boolean
        Dim i As Integer

        ' bFormLoaded is saved and set False so handlers that test it, such as
        ' grdSeasons_BeforeRowColChange, ignore events raised while rows and columns are rebuilt;
        ' it is restored at the end, so PopulateAllocations also runs with it False.
        bf = bFormLoaded
        bFormLoaded = False
        grdILRT.Clear()
        ' These are the header and row 1. The fill below starts again from the header alone, so
        ' each pass adds a row and fills row i + 1, with no blank row after the room types.
        grdILRT.Rows.Count = 2

        ' Columns 0 (IP room type ID) and 4 (cutoff ID) are hidden keys, column 5 is the hidden
        ' changed flag read by ApplyRoomTypes, and only columns 3 (cutoff) and 6 (threshold) can
        ' be edited.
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
        grdILRT.Cols(1).TextAlignFixed = 4
        grdILRT.Cols(2).TextAlignFixed = 4
        grdILRT.Cols(3).TextAlignFixed = 4
        grdILRT.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdILRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        grdILRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter


        ' With typed columns, edited cutoff and threshold cells are held as Int32 and the flag
        ' column as Boolean, matching the CInt and CBool reads in ApplyRoomTypes.
        grdILRT.Cols(0).DataType = GetType(System.Int32)
        grdILRT.Cols(1).DataType = GetType(System.String)
        grdILRT.Cols(2).DataType = GetType(System.Int32)
        grdILRT.Cols(3).DataType = GetType(System.Int32)
        grdILRT.Cols(4).DataType = GetType(System.Int32)
        grdILRT.Cols(5).DataType = GetType(System.Boolean)
        grdILRT.Cols(6).DataType = GetType(System.Int32)

        modUtilities.PaintGrid(grdILRT, 0, 1, 0, grdILRT.Cols.Count - 1, -1, -1, -1, -1)

        grdILRT.Cols(1).Width = 64
        grdILRT.Cols(2).Width = 64
        grdILRT.Cols(3).Width = 64
        grdILRT.Cols(6).Width = 75

        ' Only visible columns get a header caption; hidden columns 0, 4 and 5 get none.
        grdILRT(0, 1) = m_sMsg_5_UC_VM_RT  'VM Rm Typ
        grdILRT(0, 2) = m_sMsg_5_UC_N_RMS
        grdILRT(0, 3) = m_sMsg_7_UC_N_CLOSE
        grdILRT(0, 6) = m_sMsg_9_UC_THRESHOLD


        grdILRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdILRT.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Superscript


        ' With no season selected the grid keeps just the header and the one empty row set above,
        ' and the editing group boxes are hidden.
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

            mdtIPRT = BelroVan.Business.InnPoints.GetIPRoomTypes(m_iSelectedSeasonID)

            i = 0
            grdILRT.Rows.Count = 1
            bFormLoaded = False

            ' Data row i goes to grid row i + 1 because row 0 is the header; for example, three
            ' room types fill rows 1 to 3 and leave Rows.Count at 4. Column 5 starts False so a
            ' freshly loaded row is not saved again until it is edited.
            While (i < mdtIPRT.Rows.Count)

                grdILRT.Rows.Add()
                grdILRT(i + 1, 0) = CInt(mdtIPRT.Rows(i).Item("IP_RoomTypeID"))
                grdILRT(i + 1, 1) = CStr(mdtIPRT.Rows(i).Item("IP_RoomType"))
                grdILRT(i + 1, 2) = CInt(mdtIPRT.Rows(i).Item("TotalNumberRooms"))
                grdILRT(i + 1, 3) = CInt(mdtIPRT.Rows(i).Item("Cutoff"))
                grdILRT(i + 1, 4) = CInt(mdtIPRT.Rows(i).Item("CutoffID"))
                grdILRT(i + 1, 5) = False
                grdILRT(i + 1, 6) = CInt(mdtIPRT.Rows(i).Item("Threshold"))

                i = i + 1

            End While

            If mdtIPRT.Rows.Count > 0 Then
                ' Both selected IDs come from the same first data row, so PopulateAllocations
                ' receives the IP and VM room type of one record.
                m_iSelected_IPRTID = CInt(mdtIPRT.Rows(0).Item("IP_RoomTypeID"))
                m_iSelected_VMRTID = CInt(mdtIPRT.Rows(0).Item("VM_RoomTypeID"))

                PopulateAllocations()
            End If


            If grdILRT.Visible = False Then grdILRT.Visible = True
            If grdILRT.Enabled = False Then grdILRT.Enabled = True
        End If


        bFormLoaded = bf

    End Sub

    ''' <summary>
    ''' Writes every grdSeasons row whose column 10 is True: a row with ID -1 becomes a new DataRow
    ''' in the table returned by GetIPSeasonUpdate(0), any other row edits the DataRow with the same
    ''' IP_SeasonID. The loop starts at 1 to skip the header.
    ''' </summary>
    Private Sub ApplySeasons()
        Dim drow As System.Data.DataRow
        Dim drv As DataRowView 'Data Rows View
        Dim i As Integer = 1
        Dim bChanged As Boolean = False
        Dim txt As String

        mdtSeasons = BelroVan.Business.InnPoints.GetIPSeasonUpdate(0)

        While (i < grdSeasons.Rows.Count)

            If CBool(grdSeasons(i, 10)) Then

                If CInt((grdSeasons(i, 0))) = -1 Then 'ID
                    drow = mdtSeasons.NewRow
                    drow("SeasonID") = CStr(grdSeasons(i, 11)) 'VMSeasonID
                    ' Column 3 equal to 1 stores a null tier whatever column 4 holds; otherwise a
                    ' tier ID of -1 is also stored as null.
                    If CInt((grdSeasons(i, 3))) = 1 Then
                        drow("TierLevelID") = System.Convert.DBNull
                    ElseIf CInt((grdSeasons(i, 4))) <> -1 Then 'TierID
                        drow("TierLevelID") = CInt((grdSeasons(i, 4))) 'TierID
                    Else
                        drow("TierLevelID") = System.Convert.DBNull
                    End If
                    ' In each code column -1 means none and is written as DBNull; any other ID is
                    ' written as a string.
                    If (grdSeasons(i, 5)) <> -1 Then 'WD_ConfirmCodeID
                        drow("WD_ConfirmCodeID") = CStr(grdSeasons(i, 5)) 'ConfirmCodeID
                    Else
                        drow("WD_ConfirmCodeID") = System.Convert.DBNull
                    End If
                    If (grdSeasons(i, 6)) <> -1 Then 'WE_ConfirmCodeID
                        drow("WE_ConfirmCodeID") = CStr(grdSeasons(i, 6)) 'ConfirmCodeID
                    Else
                        drow("WE_ConfirmCodeID") = System.Convert.DBNull
                    End If
                    If (grdSeasons(i, 7)) <> -1 Then 'WD_CXLCodeID
                        drow("WD_CXLCodeID") = CStr(grdSeasons(i, 7)) 'CXLCodeID
                    Else
                        drow("WD_CXLCodeID") = System.Convert.DBNull
                    End If
                    If (grdSeasons(i, 8)) <> -1 Then 'WE_CXLCodeID
                        drow("WE_CXLCodeID") = CStr(grdSeasons(i, 8)) 'CXLCodeID
                    Else
                        drow("WE_CXLCodeID") = System.Convert.DBNull
                    End If
                    If CInt(grdSeasons(i, 9)) = 1 Then
                        drow("Reopen") = 1 'Reopen
                    Else
                        drow("Reopen") = 0
                    End If

                    mdtSeasons.Rows.Add(drow)
                    bChanged = True
                    ' The backslash-escaped slashes stay literal whatever the culture's date
                    ' separator is, giving an entry of the form start~end~0~RACK.
                    txt = Format(CDate(grdSeasons(i, 1)), "MM\/dd\/yy") & "~" & Format(CDate(grdSeasons(i, 2)), "MM\/dd\/yy") _
                    & "~" & "0" & "~RACK"
                    ' Inserting at index 0 puts the newest entry first, so if rows 2 and 5 both
                    ' change, row 5's entry ends up ahead of row 2's.
                    m_aCmdList.Insert(0, New BelroVan.Business.ComboArray(txt, 4))

                Else
                    ' The filter matches on the season ID, so normally one row is edited; if none
                    ' matches, nothing is written and no entry is queued, yet the flag is still
                    ' cleared below.
                    Dim drOper As New System.Data.DataView(mdtSeasons, "IP_SeasonID=" & CStr(grdSeasons(i, 0)), "IP_SeasonID", DataViewRowState.CurrentRows)
                    Dim enumerator As System.Collections.IEnumerator = drOper.GetEnumerator

                    Do While (enumerator.MoveNext())

                        drv = CType(enumerator.Current, DataRowView)
                        drv.BeginEdit()
                        If CInt((grdSeasons(i, 3))) = 1 Then
                            drv("TierLevelID") = System.Convert.DBNull
                        ElseIf CInt((grdSeasons(i, 4))) <> -1 Then 'TierID
                            drv("TierLevelID") = CInt((grdSeasons(i, 4))) 'TierID
                        Else
                            drv("TierLevelID") = System.Convert.DBNull
                        End If
                        If (grdSeasons(i, 5)) <> -1 Then 'WD_ConfirmCodeID
                            drv("WD_ConfirmCodeID") = CStr(grdSeasons(i, 5)) 'ConfirmCodeID
                        Else
                            drv("WD_ConfirmCodeID") = System.Convert.DBNull
                        End If
                        If (grdSeasons(i, 6)) <> -1 Then 'WE_ConfirmCodeID
                            drv("WE_ConfirmCodeID") = CStr(grdSeasons(i, 6)) 'ConfirmCodeID
                        Else
                            drv("WE_ConfirmCodeID") = System.Convert.DBNull
                        End If
                        If (grdSeasons(i, 7)) <> -1 Then 'WD_CXLCodeID
                            drv("WD_CXLCodeID") = CStr(grdSeasons(i, 7)) 'CXLCodeID
                        Else
                            drv("WD_CXLCodeID") = System.Convert.DBNull
                        End If
                        If (grdSeasons(i, 8)) <> -1 Then 'WE_CXLCodeID
                            drv("WE_CXLCodeID") = CStr(grdSeasons(i, 8)) 'CXLCodeID
                        Else
                            drv("WE_CXLCodeID") = System.Convert.DBNull
                        End If
                        If CInt(grdSeasons(i, 9)) = 1 Then
                            drv("Reopen") = 1 'Reopen
                        Else
                            drv("Reopen") = 0
                        End If
                        drv.EndEdit()
                        bChanged = True
                        txt = Format(CDate(grdSeasons(i, 1)), "MM\/dd\/yy") & "~" & Format(CDate(grdSeasons(i, 2)), "MM\/dd\/yy") _
                        & "~" & "0" & "~RACK"

                        m_aCmdList.Insert(0, New BelroVan.Business.ComboArray(txt, 4))


                    Loop
                End If 'If the IPSeasonID already exists or not
            End If 'If this row is marked as changed or not
            ' The flag is cleared on every row, flagged or not, before UpdateTable is called.
            grdSeasons(i, 10) = False
            i = i + 1
        End While

        ' AcceptChanges after UpdateTable marks the rows as unchanged so the local table matches
        ' what was written.
        If bChanged Then
            BelroVan.Business.InnPoints.UpdateTable(mdtSeasons)
            mdtSeasons.AcceptChanges()
        End If

    End Sub
    ''' <summary>
    ''' Saves flagged grdILRT rows as cutoff rows of m_iSelectedSeasonID and does nothing when that
    ''' ID is 0 or -1, which covers no selection and unsaved seasons. It reads m_dSeasonStartDate
    ''' and m_dSeasonEndDate for its command text, so it must run before
    ''' grdSeasons_BeforeRowColChange replaces them.
    ''' </summary>
    Private Sub ApplyRoomTypes()
        Dim mdtCutoffs As New System.Data.DataTable
        Dim drALL As System.Data.DataRow
        Dim i As Integer = 1
        Dim bChanged As Boolean = False
        Dim txt As String

        If m_iSelectedSeasonID > 0 Then
            mdtCutoffs = BelroVan.Business.InnPoints.GetCutoffBySeason(m_iSelectedSeasonID)

            While (i < grdILRT.Rows.Count)

                If CBool(grdILRT(i, 5)) Then
                    ' The entry has the form start~end~room type name~ with an empty last field,
                    ' and it is queued for every flagged row before the database write, whether or
                    ' not a matching cutoff row is found.
                    txt = Format(m_dSeasonStartDate, "MM\/dd\/yy") & "~" & Format(m_dSeasonEndDate, "MM\/dd\/yy") & "~" & grdILRT(i, 1) & "~"
                    m_aCmdList.Insert(0, New BelroVan.Business.ComboArray(txt, 4))
                    ' A CutoffID of -1 means the season has no stored cutoff for this room type
                    ' yet, so a new row is built; its VM room type ID is looked up from the hidden
                    ' IP room type ID in column 0.
                    If CInt(grdILRT(i, 4)) = -1 Then  'CutoffID
                        drALL = mdtCutoffs.NewRow
                        drALL("VM_RoomTypeID") = BelroVan.Business.InnPoints.GetVMRoomTypeID(CInt(grdILRT(i, 0)))
                        drALL("IP_SeasonID") = m_iSelectedSeasonID
                        drALL("RTCutoff") = CInt(grdILRT(i, 3))  'VM Value
                        drALL("Threshold") = CInt(grdILRT(i, 6))
                        mdtCutoffs.Rows.Add(drALL)
                        bChanged = True
                    Else
                        ' Existing cutoffs are matched by the IP_CutoffID in hidden column 4, and
                        ' only RTCutoff and Threshold are changed.
                        Dim drOper As New System.Data.DataView(mdtCutoffs, "IP_CutoffID=" & CStr(grdILRT(i, 4)), "IP_CutoffID", DataViewRowState.CurrentRows)
                        Dim enumerator As System.Collections.IEnumerator = drOper.GetEnumerator

                        Do While (enumerator.MoveNext())

                            Dim drv As DataRowView = CType(enumerator.Current, DataRowView)
                            drv.BeginEdit()
                            drv("RTCutoff") = CInt(grdILRT(i, 3))
                            drv("Threshold") = CInt(grdILRT(i, 6))
                            drv.EndEdit()
                            bChanged = True
                        Loop
                    End If 'If the Cutoff already exists or not
                End If 'If this row is marked as changed or not
                i = i + 1
            End While


            If bChanged Then
                BelroVan.Business.InnPoints.UpdateTable(mdtCutoffs)
                mdtCutoffs.AcceptChanges()
            End If
            ' The flags are cleared on every row only once UpdateTable has run, so edits that
            ' were not written are picked up again by a later call.
            For i = 1 To grdILRT.Rows.Count - 1
                grdILRT(i, 5) = False
            Next
        End If
    End Sub

End Class
