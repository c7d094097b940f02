' Option Compare Text makes string comparisons in this file case-insensitive. The code keeps a
' seasons grid and a per-season room-type grid in step. Picking a season row first saves pending
' discount and room-type edits for the season being left, then reloads grdSyRT for the new one.
' Each grid marks edited rows in a Boolean column: column 10 in grdSeasons and column 5 in
' grdSyRT. ApplySeasons and ApplyRoomTypes turn those flagged rows into inserts or updates on a
' DataTable and pass it to SynXis.UpdateTable. An ID of -1 marks a row that has no stored record
' yet, and such a row is inserted.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Shared.Services
Imports BelroVan.Shared.Contracts
Imports IdParser
Imports NetScanW
Imports NetScanWex
Imports System.Web
Imports BelroVan.Container


Partial Public Class frm_SYSetIntAcc
    Inherits System.Windows.Forms.Form

#Region " Form members "

#End Region

    ''' <summary>
    ''' Runs before the seasons grid moves to another cell, and only after bFormLoaded is set. In
    ''' grdSeasons, column 0 holds the season ID, columns 1 and 2 the start and end dates, column 11
    ''' the VM season ID, and columns 12–15 the weekday/weekend confirm and cancel IDs.
    ''' </summary>
    Private Sub grdSeasons_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdSeasons.BeforeRowColChange
        If bFormLoaded = True Then
            ' Stores the target row index on every call, including the first-init path, which does
            ' not otherwise use e.NewRange.
            m_RowSeason = e.NewRange.r2
            ' On first initialisation the first data row (row 1, just under the header) is taken
            ' as the selection, whatever cell is being entered.
            If m_bFirstInit = True AndAlso mdtSeasons.Rows.Count > 0 Then
                m_iSelectedSeasonID = Me.grdSeasons.Item(1, 0)
                m_iSelectedVMSeasonID = Me.grdSeasons.Item(1, 11)
                m_iWDConfirmID = Me.grdSeasons.Item(1, 12)
                m_iWEConfirmID = Me.grdSeasons.Item(1, 13)
                m_iWDCXLID = Me.grdSeasons.Item(1, 14)
                m_iWECXLID = Me.grdSeasons.Item(1, 15)
                ' Clears the room-type selection. PopulateRoomTypes sets it again only when the
                ' season has room types, so a season without any leaves both at -1.
                m_iSelected_SyRTID = -1
                m_iSelected_VMRTID = -1
                m_LastAllocRowChanged = -1
                PopulateRoomTypes()
            Else
                ' This parses as (Old = New) = False, so it is true only when the row really
                ' changes. Rows.Count > 1 requires at least one data row below the header.
                If e.OldRange.r2 = e.NewRange.r2 = False And Me.grdSeasons.Rows.Count > 1 Then
                    If e.NewRange.r2 > 0 Then
                        ' Re-entering the row of the season already selected does nothing. Rows
                        ' whose ID is -1 are handled by the ElseIf below.
                        If m_iSelectedSeasonID <> CInt(Me.grdSeasons.Item(e.NewRange.r2, 0)) AndAlso CInt(Me.grdSeasons.Item(e.NewRange.r2, 0)) <> -1 Then
                            ' These two saves must run before the fields below are reassigned.
                            ' ApplyRoomTypes reads m_iSelectedSeasonID and the season dates, so
                            ' moving these calls later would write the old season's edits into the
                            ' new season.
                            ApplyDiscounts()
                            ApplyRoomTypes()
                            m_iSelectedSeasonID = Me.grdSeasons.Item(e.NewRange.r2, 0)
                            m_iSelectedVMSeasonID = Me.grdSeasons.Item(e.NewRange.r2, 11)
                            ' The dates are kept for the next ApplyRoomTypes call, which builds
                            ' its code string from them.
                            m_dSeasonStartDate = Me.grdSeasons.Item(e.NewRange.r2, 1)
                            m_dSeasonEndDate = Me.grdSeasons.Item(e.NewRange.r2, 2)
                            m_iWDConfirmID = Me.grdSeasons.Item(e.NewRange.r2, 12)
                            m_iWEConfirmID = Me.grdSeasons.Item(e.NewRange.r2, 13)
                            m_iWDCXLID = Me.grdSeasons.Item(e.NewRange.r2, 14)
                            m_iWECXLID = Me.grdSeasons.Item(e.NewRange.r2, 15)
                            m_iSelected_SyRTID = -1
                            m_iSelected_VMRTID = -1
                            PopulateRoomTypes()
                        ElseIf CInt(Me.grdSeasons.Item(e.NewRange.r2, 0)) = -1 Then
                            ApplyDiscounts()
                            ApplyRoomTypes()
                            m_iSelectedSeasonID = -1
                            m_iSelectedVMSeasonID = -1
                            m_iSelected_SyRTID = -1
                            m_iSelected_VMRTID = -1
                            Me.GroupBox5.Visible = False
                            Me.GroupBox6.Visible = False
                            Me.GroupBox5.Enabled = False
                            Me.GroupBox6.Enabled = False
                            m_iWDConfirmID = -1
                            m_iWEConfirmID = -1
                            m_iWDCXLID = -1
                            m_iWECXLID = -1
                        End If
                    Else
                        m_iSelectedSeasonID = -1
                        m_iSelectedVMSeasonID = -1
                        m_iSelected_SyRTID = -1
                        m_iSelected_VMRTID = -1
                        m_iWDConfirmID = -1
                        m_iWEConfirmID = -1
                        m_iWDCXLID = -1
                        m_iWECXLID = -1
                        GroupBox5.Visible = False
                        GroupBox6.Visible = False
                        GroupBox5.Enabled = False
                        GroupBox6.Enabled = False
                        Me.grdSyRT.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds grdSyRT for m_iSelectedSeasonID and, when the season has room types, loads
    ''' allocations for the first one.
    ''' </summary>
    Private Sub PopulateRoomTypes()
        Dim i As Integer
        Dim formLoadedPreviousState As Boolean
        ' bFormLoaded is held False while the grid is rebuilt. It is then restored to its earlier
        ' value rather than set True, so a call made during first load leaves it False.
        formLoadedPreviousState = bFormLoaded
        bFormLoaded = False
        Me.grdSyRT.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
        ' Two rows give a header plus one blank row. That blank row stays when no season is
        ' selected; the populated branch later cuts the count back to 1.
        Me.grdSyRT.Rows.Count = 2
        '---------------------------------- set column hidden values
        Me.grdSyRT.Cols(0).AllowEditing = False
        ' Column layout: 0 is the hidden room-type ID, 1 the name, 2 the room total, 3 the
        ' editable cutoff, 4 the hidden cutoff ID, 5 the hidden edited flag, and 6 the editable
        ' threshold.
        Me.grdSyRT.Cols(0).Visible = False
        Me.grdSyRT.Cols(1).AllowEditing = False
        Me.grdSyRT.Cols(2).Visible = True
        Me.grdSyRT.Cols(2).AllowEditing = False
        Me.grdSyRT.Cols(3).Visible = True
        Me.grdSyRT.Cols(3).AllowEditing = True 'allow the users to enter the values
        Me.grdSyRT.Cols(4).Visible = False
        Me.grdSyRT.Cols(4).AllowEditing = False
        Me.grdSyRT.Cols(5).Visible = False
        Me.grdSyRT.Cols(5).AllowEditing = False
        Me.grdSyRT.Cols(6).Visible = True
        Me.grdSyRT.Cols(6).AllowEditing = True
        Me.grdSyRT.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Me.grdSyRT.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Me.grdSyRT.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Me.grdSyRT.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        Me.grdSyRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        Me.grdSyRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        '----------------------------------------------------------------- set the column ADO.NET types
        Me.grdSyRT.Cols(0).DataType = GetType(System.Int32)
        Me.grdSyRT.Cols(1).DataType = GetType(System.String)
        Me.grdSyRT.Cols(2).DataType = GetType(System.Int32)
        Me.grdSyRT.Cols(3).DataType = GetType(System.Int32)
        Me.grdSyRT.Cols(4).DataType = GetType(System.Int32)
        Me.grdSyRT.Cols(5).DataType = GetType(System.Boolean)
        Me.grdSyRT.Cols(6).DataType = GetType(System.Int32)
        '-----------------------------------------------------------------

        PaintGrid(Me.grdSyRT, 0, 1, 0, Me.grdSyRT.Cols.Count - 1, -1, -1, -1, -1)

        Me.grdSyRT.Cols(1).Width = 64
        Me.grdSyRT.Cols(2).Width = 64
        Me.grdSyRT.Cols(3).Width = 64
        Me.grdSyRT.Cols(6).Width = 75
        ' Row 0 is the fixed header row, so its captions come from the form's message fields.
        Me.grdSyRT.Item(0, 1) = m_sMsg_5_UC_VM_RT
        Me.grdSyRT.Item(0, 2) = m_sMsg_5_UC_N_RMS
        Me.grdSyRT.Item(0, 3) = m_sMsg_7_UC_N_CLOSE
        Me.grdSyRT.Item(0, 6) = m_sMsg_9_UC_THRESHOLD
        Me.grdSyRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.Free
        Me.grdSyRT.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Both
        ' Without a season there are no room types to show, so the group boxes are hidden and
        ' disabled and the grid keeps only its blank row.
        If m_iSelectedSeasonID = -1 Then
            GroupBox5.Visible = False
            GroupBox6.Visible = False
            GroupBox5.Enabled = False
            GroupBox6.Enabled = False
        Else
            GroupBox5.Visible = True 'because the focus will be set to the Room type ID on the small combo we need to be sure that
            GroupBox6.Visible = True 'it will stay visible
            GroupBox5.Enabled = True
            GroupBox6.Enabled = True
            '---------------------------Populate Data
            mdtSyRT = SynXis.GetSyRoomTypes(m_iSelectedSeasonID)
            i = 0
            Me.grdSyRT.Rows.Count = 1
            bFormLoaded = False
            While i < mdtSyRT.Rows.Count
                Me.grdSyRT.Rows.Add()
                ' Grid rows are offset by one from the table rows because row 0 is the header;
                ' table row 0 fills grid row 1.
                Me.grdSyRT.Item(i + 1, 0) = CInt(mdtSyRT.Rows(i)("Sy_RoomTypeID"))
                Me.grdSyRT.Item(i + 1, 1) = CStr(mdtSyRT.Rows(i)("RoomType"))
                Me.grdSyRT.Item(i + 1, 2) = CInt(mdtSyRT.Rows(i)("TotalNumberRooms"))
                Me.grdSyRT.Item(i + 1, 3) = CInt(mdtSyRT.Rows(i)("Cutoff"))
                ' The cutoff ID is kept hidden so ApplyRoomTypes can tell an update (ID not -1)
                ' from an insert (ID -1).
                Me.grdSyRT.Item(i + 1, 4) = CInt(mdtSyRT.Rows(i)("CutoffID"))
                ' Every loaded row starts unedited, so only later user edits are written back.
                Me.grdSyRT.Item(i + 1, 5) = False
                Me.grdSyRT.Item(i + 1, 6) = CInt(mdtSyRT.Rows(i)("Threshold"))
                i += 1
            End While

            ' The first room type is selected by default and its allocations loaded. With zero
            ' rows, PopulateAllocations is not called.
            If mdtSyRT.Rows.Count > 0 Then
                m_iSelected_SyRTID = mdtSyRT.Rows(0)("SY_RoomTypeID")
                m_iSelected_VMRTID = mdtSyRT.Rows(0)("VM_RoomTypeID")
                PopulateAllocations()
            End If
            If Me.grdSyRT.Visible = False Then Me.grdSyRT.Visible = True
            If Me.grdSyRT.Enabled = False Then Me.grdSyRT.Enabled = True
        End If
        bFormLoaded = formLoadedPreviousState
    End Sub 'PopulateRoomTypes

    ''' <summary>
    ''' Writes every grdSeasons row flagged in column 10 to the season table and saves it in one
    ''' UpdateTable call.
    ''' </summary>
    Private Sub ApplySeasons()
        Dim dt As New DataTable
        Dim dr As DataRow
        Dim drV As DataRowView
        Dim i As Integer = 1
        Dim bSaveNeeded As Boolean = False
        '------------------------------------------------------------------------------------ get an empty table...
        dt = SynXis.GetSySeasonUpdate(0)
        While i < Me.grdSeasons.Rows.Count
            If Me.grdSeasons.Item(i, 10) = True Then  ''case row changed
                ' Season ID -1 marks a row added in the grid, so a new DataRow is built; column 11
                ' supplies its SeasonID.
                If Me.grdSeasons.Item(i, 0) = -1 Then  ''case row inserted
                    dr = dt.NewRow()
                    dr("SeasonID") = Me.grdSeasons.Item(i, 11)
                    ' A hard close overrides the tier level. For example, column 3 = 1 with column
                    ' 4 = 7 stores null, column 3 = 0 with 7 stores 7, and column 4 = -1 stores
                    ' null.
                    If Me.grdSeasons.Item(i, 3) = 1 Then '' case hard close...
                        dr("TierLevelID") = System.Convert.DBNull
                    ElseIf Me.grdSeasons.Item(i, 4) <> -1 Then
                        dr("TierLevelID") = Me.grdSeasons.Item(i, 4)
                    Else
                        dr("TierLevelID") = System.Convert.DBNull
                    End If
                    ' In columns 5–8, -1 means no code is chosen and is stored as a database null.
                    If Me.grdSeasons.Item(i, 5) <> -1 Then
                        dr("WD_ConfirmCodeID") = Me.grdSeasons.Item(i, 5)
                    Else
                        dr("WD_ConfirmCodeID") = System.Convert.DBNull
                    End If
                    If Me.grdSeasons.Item(i, 6) <> -1 Then
                        dr("WE_ConfirmCodeID") = Me.grdSeasons.Item(i, 6)
                    Else
                        dr("WE_ConfirmCodeID") = System.Convert.DBNull
                    End If
                    If Me.grdSeasons.Item(i, 7) <> -1 Then
                        dr("WD_CXLCodeID") = Me.grdSeasons.Item(i, 7)
                    Else
                        dr("WD_CXLCodeID") = System.Convert.DBNull
                    End If
                    If Me.grdSeasons.Item(i, 8) <> -1 Then
                        dr("WE_CXLCodeID") = Me.grdSeasons.Item(i, 8)
                    Else
                        dr("WE_CXLCodeID") = System.Convert.DBNull
                    End If
                    ' Any value other than 1 is stored as 0.
                    If Me.grdSeasons.Item(i, 9) = 1 Then
                        dr("Reopen") = 1
                    Else
                        dr("Reopen") = 0
                    End If
                    ' Builds "start~end~0~RACK" with two-digit years. The slashes are escaped in the
                    ' format string, so they stay slashes under any culture's date separator.
                    dr("SyCommandSeq") = Format(CDate(Me.grdSeasons.Item(i, 1)), "MM\/dd\/yy") & "~" _
                                        & Format(CDate(Me.grdSeasons.Item(i, 2)), "MM\/dd\/yy") & "~0~RACK"
                    dt.Rows.Add(dr)
                    bSaveNeeded = True
                Else  ''case row updated
                    ' Every table row whose SY_SeasonID matches gets the same values. If none
                    ' matches, nothing is edited and this grid row does not count toward the save.
                    Dim drowView As New DataView(dt, "SY_SeasonID=" & Me.grdSeasons.Item(i, 0), "SY_SeasonID", DataViewRowState.CurrentRows)
                    For Each drV In drowView
                        drV.BeginEdit()
                        If Me.grdSeasons.Item(i, 3) = 1 Then '' case hard close...
                            drV("TierLevelID") = System.Convert.DBNull
                        ElseIf Me.grdSeasons.Item(i, 4) <> -1 Then
                            drV("TierLevelID") = Me.grdSeasons.Item(i, 4)
                        Else
                            drV("TierLevelID") = System.Convert.DBNull
                        End If
                        If Not Me.grdSeasons.Item(i, 5) = -1 Then
                            drV("WD_ConfirmCodeID") = Me.grdSeasons.Item(i, 5)
                        Else
                            drV("WD_ConfirmCodeID") = System.Convert.DBNull
                        End If
                        If Not Me.grdSeasons.Item(i, 6) = -1 Then
                            drV("WE_ConfirmCodeID") = Me.grdSeasons.Item(i, 6)
                        Else
                            drV("WE_ConfirmCodeID") = System.Convert.DBNull
                        End If
                        If Not Me.grdSeasons.Item(i, 7) = -1 Then
                            drV("WD_CXLCodeID") = Me.grdSeasons.Item(i, 7)
                        Else
                            drV("WD_CXLCodeID") = System.Convert.DBNull
                        End If
                        If Not Me.grdSeasons.Item(i, 8) = -1 Then
                            drV("WE_CXLCodeID") = Me.grdSeasons.Item(i, 8)
                        Else
                            drV("WE_CXLCodeID") = System.Convert.DBNull
                        End If
                        If Me.grdSeasons.Item(i, 9) = 1 Then
                            drV("Reopen") = 1
                        Else
                            drV("Reopen") = 0
                        End If
                        drV("SyCommandSeq") = Format(CDate(Me.grdSeasons.Item(i, 1)), "MM\/dd\/yy") & "~" _
                        & Format(CDate(Me.grdSeasons.Item(i, 2)), "MM\/dd\/yy") & "~0~RACK"
                        drV.EndEdit()
                        bSaveNeeded = True
                    Next
                End If
            End If
            ' The flag is cleared on every row visited, edited or not, before the save is
            ' attempted.
            grdSeasons.Item(i, 10) = False
            i += 1
        End While
        If bSaveNeeded = True Then
            ' The save runs only when at least one row was added or edited. AcceptChanges then
            ' marks the table's rows as unchanged.
            SynXis.UpdateTable(dt)  ''The business Layer will resync to bring back all data to the form...
            dt.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Writes edited cutoff and threshold values from grdSyRT for the selected season, updating
    ''' stored cutoffs and inserting missing ones.
    ''' </summary>
    Private Sub ApplyRoomTypes()
        Dim dtSySea As New DataTable ' Seasonal cutoffs
        Dim dr As DataRow
        Dim i As Integer = 1
        Dim bSaveNeeded As Boolean = False
        '------------------------------------------------------------------------------------ get an empty table...
        If m_iSelectedSeasonID > 0 Then
            dtSySea = SynXis.GetCutoffBySeason(m_iSelectedSeasonID) 'the empty table
            ' Starts at 1 to skip the header row.
            While i < Me.grdSyRT.Rows.Count
                If Me.grdSyRT.Item(i, 5) = True Then
                    Dim sCode As String
                    sCode = Format(m_dSeasonStartDate, "MM/dd/yy") & "~" _
                            & Format(m_dSeasonEndDate, "MM/dd/yy") & "~" _
                            & Me.grdSyRT.Item(i, 1) & "~RACK"
                    ' A cutoff ID from column 4 means a stored cutoff row exists. Each row in
                    ' dtSySea with that ID receives the grid's cutoff and threshold.
                    If Me.grdSyRT.Item(i, 4) <> -1 Then  ''case row updated
                        Dim drowView As New DataView(dtSySea, "Sy_CutoffID=" & Me.grdSyRT.Item(i, 4), "Sy_CutoffID", DataViewRowState.CurrentRows)
                        For Each drV As DataRowView In drowView
                            drV.BeginEdit()
                            drV("RTCutoff") = Me.grdSyRT.Item(i, 3)
                            drV("Threshold") = Me.grdSyRT.Item(i, 6)
                            drV.EndEdit()
                            bSaveNeeded = True
                        Next
                    Else  ''case row inserted
                        ' A room type with no stored cutoff gets a new row. Its VM room-type ID is
                        ' looked up from the Sy room-type ID in column 0.
                        dr = dtSySea.NewRow()
                        dr("VM_RoomTypeID") = SynXis.GetVMRoomTypeID(Me.grdSyRT.Item(i, 0))
                        dr("Sy_SeasonID") = m_iSelectedSeasonID
                        dr("RTCutoff") = Me.grdSyRT.Item(i, 3)
                        dr("Threshold") = Me.grdSyRT.Item(i, 6)
                        dtSySea.Rows.Add(dr)
                        bSaveNeeded = True
                    End If
                    Me.grdSyRT.Item(i, 5) = False
                End If
                ' The flag is cleared on every row, so the next call only sees edits made after
                ' this one.
                Me.grdSyRT.Item(i, 5) = False
                i += 1
            End While
            If bSaveNeeded = True Then
                ' One UpdateTable call saves all updates and inserts together, and only when at
                ' least one row changed.
                SynXis.UpdateTable(dtSySea)  ''The business Layer will resync to bring back all data to the form...
                dtSySea.AcceptChanges()
            End If
        End If
    End Sub

#Region "Components"


#End Region

End Class 'frm_SYSetIntAcc
