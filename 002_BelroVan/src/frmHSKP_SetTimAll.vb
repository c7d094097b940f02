' Maintains housekeeping time allotments and service schedules for each room type, plus one
' system-wide checkout flag. Loading the form fills a grid with one row per room type, which
' carries hidden usage and room-type IDs and the two minute counts. Selecting a grid row copies
' that row into the m_grdRoomType_* fields and loads the row's service schedule into the daily and
' weekday combos. Grid edits and combo changes only raise a pending-change flag. The pending edits
' are written when the selection moves to another row or when the form closes, with the service
' schedule saved before the time allotment. Option Compare Text makes string comparisons in this
' file ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports System.ComponentModel
Imports BelroVan.Business

Public Class frmHSKP_SetTimAll

    ''' <summary>
    ''' Header and message texts for the grid and for edit validation. They are public, so outside
    ''' code can replace them before the form loads.
    ''' </summary>
    Public m_sMsg_RM_TYPE As String = "RM TYPE"
    Public m_sMsg_Num_MIN_MAKE As String = "# MIN MAKE"
    Public m_sMsg_Num_MIN_CHANGE As String = "# MIN CHANGE"
    Public m_sMsg_Only_Numeric_entries_are_valid As String = "Only Numeric entries are valid"

    ''' <summary>
    ''' One row per room type as read for display, with HSKPTimeUsageID null or missing where no
    ''' allotment exists yet; it fills the grid and is searched by GetTimeUsageID.
    ''' </summary>
    Private m_dtTimeAllotDisplay As New DataTable
    ''' <summary>
    ''' Editable allotment rows. Only the rows returned by GetChanges are sent to HSKP.UpdateDT, so
    ''' untouched rows are not written again.
    ''' </summary>
    Private m_dtTimeAllotUpdate As New DataTable
    ''' <summary>
    ''' Service schedule rows, fetched again by SetupSchedule each time the selected room type
    ''' changes.
    ''' </summary>
    Private m_dtServiceSched As New DataTable

    ''' <summary>
    ''' Snapshot of the selected grid row. The ApplyChange flag records that the row's minutes or
    ''' schedule have been edited and are not yet saved.
    ''' </summary>
    Private m_grdRoomType_ApplyChange As Boolean
    Private m_grdRoomType_RowID As Integer
    ''' <summary>
    ''' Zero means the room type has no allotment row yet, so saving inserts a row instead of
    ''' updating one.
    ''' </summary>
    Private m_grdRoomType_HSKPTUID As Integer
    Private m_grdRoomType_RoomTypeID As Integer
    Private m_grdRoomType_MinMake As Integer
    Private m_grdRoomType_MinChange As Integer

    ''' <summary>
    ''' Zero when SetupSchedule found no schedule for the selected room type, which makes
    ''' ApplyChangesToServiceSched insert instead of update.
    ''' </summary>
    Private m_iServiceSchedID As Integer
    Private m_bServiceSchedApplyChange As Boolean

    ''' <summary>
    ''' True while code fills the grid or combos, so the combo change handlers do not mistake that
    ''' filling for a user edit.
    ''' </summary>
    Private m_bLoading As Boolean

    Private Sub frmHSKP_SetTimAll_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        ' Blocks chkSetRoomDirtyOnCheckOut_CheckedChanged from writing back the value that is
        ' loaded into the checkbox below.
        bLoad = True

        m_dtTimeAllotDisplay = HSKP.HSKPSetup_TimeUsageDisplay
        m_dtTimeAllotUpdate = HSKP.HSKPSetup_TimeUsageUpdate

        ' The grid must be built before the selection below, because the selection reads the room
        ' type ID from grid column 1.
        Call SetupGrid_RoomType()

        ' With more than one update row, the first data row (grid row 1, columns 2 to 4) is
        ' selected and taken as the current room type. Otherwise the schedule groups are disabled.
        If m_dtTimeAllotUpdate.Rows.Count > 1 Then
            grdTimAllot.Select(1, 2, 1, 4)
            m_grdRoomType_RowID = 1
            m_grdRoomType_RoomTypeID = grdTimAllot.Item(1, 1)
        Else
            grpDaily.Enabled = False
            grpWklySelect.Enabled = False
        End If

        Try
            ' A null parameter leaves the box unchecked. Any exception, such as an empty parameter
            ' table, is caught so that the form still opens.
            If Not IsDBNull(DT_SysParam.Rows(0)("SetRoomDirtyOnCheckOut")) Then
                chkSetRoomDirtyOnCheckOut.Checked = DT_SysParam.Rows(0)("SetRoomDirtyOnCheckOut")
            Else
                chkSetRoomDirtyOnCheckOut.Checked = False
            End If
        Catch ex As Exception

        End Try

        bLoad = False

    End Sub


    Private Sub SetupCombo()
        ' Attaches the shared Utility.ComboKeyDown handler to the daily combo and to all seven
        ' weekday combos.
        AddHandler cboDaily.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboDay1.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboDay2.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboDay3.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboDay4.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboDay5.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboDay6.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboDay7.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    ''' <summary>
    ''' Linear search of the display table for the first row whose RoomTypeID matches. Setting iRow
    ''' to Count ends the loop after that match. Null RoomTypeIDs are skipped. If no row matches,
    ''' the Integer default of 0 is returned. For example, with rows for room types 3 and 7, asking
    ''' for 7 returns the second row's HSKPTimeUsageID, and asking for 9 returns 0.
    ''' </summary>
    Private Function GetTimeUsageID(ByVal pRoomTypeID As Integer) As Integer
        Dim iRow As Integer
        Dim iUsageID As Integer

        Do While iRow < m_dtTimeAllotDisplay.Rows.Count
            If Not m_dtTimeAllotDisplay.Rows(iRow).Item("RoomTypeID") Is DBNull.Value AndAlso _
                pRoomTypeID = CInt(m_dtTimeAllotDisplay.Rows(iRow).Item("RoomTypeID")) Then
                iUsageID = m_dtTimeAllotDisplay.Rows(iRow).Item("HSKPTimeUsageID")
                iRow = m_dtTimeAllotDisplay.Rows.Count
            End If
            iRow = iRow + 1
        Loop

        Return iUsageID
    End Function

    Private Sub SetupGrid_RoomType()
        Dim iRow As Integer
        Dim objRange As C1.Win.C1FlexGrid.CellRange

        ' Suppresses combo change handling while the grid is rebuilt.
        m_bLoading = True

        With grdTimAllot
            .Rows(0).Height = 40
            .Rows(0).StyleDisplay.WordWrap = True
            .Clear()
            .Cols.Count = 5
            ' Grid row n+1 shows display-table row n, because grid row 0 holds the headers. For
            ' example, 4 room types give 5 grid rows.
            .Rows.Count = m_dtTimeAllotDisplay.Rows.Count + 1
            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor

            objRange = grdTimAllot.GetCellRange(0, 2, 0, 4)
            objRange.StyleNew.BackColor = Utility.GridHeaderBkgrColor
            objRange.StyleNew.ForeColor = Utility.GridHeaderTextColor
            objRange.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            objRange.StyleNew.WordWrap = False

            objRange = grdTimAllot.GetCellRange(1, 1, grdTimAllot.Rows.Count, 4)

            ' Columns 0 and 1 hold HSKPTimeUsageID and RoomTypeID, which the code reads by
            ' position but does not show. Only the two minute columns, 3 and 4, can be edited.
            .Cols.Item(0).Visible = False
            .Cols.Item(1).Visible = False

            .Cols.Item(2).Width = 100
            .Cols.Item(2).AllowEditing = False

            .Cols.Item(3).Width = 100
            .Cols.Item(3).AllowEditing = True

            .Cols.Item(4).Width = 100
            .Cols.Item(4).AllowEditing = True


            grdTimAllot.Rows(0).Height = 30
            grdTimAllot.Item(0, 2) = m_sMsg_RM_TYPE
            grdTimAllot.Item(0, 3) = m_sMsg_Num_MIN_MAKE
            grdTimAllot.Item(0, 4) = m_sMsg_Num_MIN_CHANGE

            Do While iRow < m_dtTimeAllotDisplay.Rows.Count
                ' Null IDs become 0, and a usage ID of 0 later makes ApplyChangesToTimeAllotment
                ' insert a new row for that room type.
                If m_dtTimeAllotDisplay.Rows(iRow).Item("HSKPTimeUsageID") Is DBNull.Value Then
                    grdTimAllot.Item(iRow + 1, 0) = 0
                Else
                    grdTimAllot.Item(iRow + 1, 0) = m_dtTimeAllotDisplay.Rows(iRow).Item("HSKPTimeUsageID")
                End If

                If m_dtTimeAllotDisplay.Rows(iRow).Item("RoomTypeID") Is DBNull.Value Then
                    grdTimAllot.Item(iRow + 1, 1) = 0
                Else
                    grdTimAllot.Item(iRow + 1, 1) = m_dtTimeAllotDisplay.Rows(iRow).Item("RoomTypeID")
                End If

                If m_dtTimeAllotDisplay.Rows(iRow).Item("RoomType") Is DBNull.Value Then
                    grdTimAllot.Item(iRow + 1, 2) = String.Empty
                Else
                    grdTimAllot.Item(iRow + 1, 2) = m_dtTimeAllotDisplay.Rows(iRow).Item("RoomType")
                End If

                ' Column 3 (# MIN MAKE) maps to MinForStayOver, and column 4 (# MIN CHANGE) maps
                ' to MinForCO. Null minutes show as 0.
                If m_dtTimeAllotDisplay.Rows(iRow).Item("MinForStayOver") Is DBNull.Value Then
                    grdTimAllot.Item(iRow + 1, 3) = 0
                Else
                    grdTimAllot.Item(iRow + 1, 3) = m_dtTimeAllotDisplay.Rows(iRow).Item("MinForStayOver")
                End If

                If m_dtTimeAllotDisplay.Rows(iRow).Item("MinForCO") Is DBNull.Value Then
                    grdTimAllot.Item(iRow + 1, 4) = 0
                Else
                    grdTimAllot.Item(iRow + 1, 4) = m_dtTimeAllotDisplay.Rows(iRow).Item("MinForCO")
                End If

                iRow = iRow + 1
            Loop

        End With

        m_bLoading = False

    End Sub

    ''' <summary>
    ''' Writes the snapshot minutes for the selected room type into the update table, saves only the
    ''' changed rows, and then clears the snapshot. When bClosing is False, both tables are also
    ''' reloaded so that later edits start from stored data.
    ''' </summary>
    Private Sub ApplyChangesToTimeAllotment(Optional ByVal bClosing As Boolean = False)
        Dim iRow As Integer
        Dim dtNewRow As DataRow

        If m_grdRoomType_ApplyChange Then
            ' A usage ID above 0 means an allotment row already exists. The first row with the
            ' same RoomTypeID gets the new minutes, and the loop then ends.
            If m_grdRoomType_HSKPTUID > 0 Then
                Do While iRow < m_dtTimeAllotUpdate.Rows.Count
                    If m_dtTimeAllotUpdate.Rows(iRow).Item("RoomTypeID") = m_grdRoomType_RoomTypeID Then
                        m_dtTimeAllotUpdate.Rows(iRow).Item("MinForStayOver") = m_grdRoomType_MinMake
                        m_dtTimeAllotUpdate.Rows(iRow).Item("MinForCO") = m_grdRoomType_MinChange
                        iRow = m_dtTimeAllotUpdate.Rows.Count
                    End If
                    iRow = iRow + 1
                Loop
            Else
                ' No allotment row exists yet, so a new one is added. This relies on the other
                ' columns of the update table accepting their defaults.
                dtNewRow = m_dtTimeAllotUpdate.NewRow()
                dtNewRow.Item("RoomTypeID") = m_grdRoomType_RoomTypeID
                dtNewRow.Item("MinForStayOver") = m_grdRoomType_MinMake
                dtNewRow.Item("MinForCO") = m_grdRoomType_MinChange
                m_dtTimeAllotUpdate.Rows.Add(dtNewRow)
            End If
        End If

        ' GetChanges returns Nothing when no row was added or modified, so the update call is
        ' skipped.
        If m_dtTimeAllotUpdate.GetChanges Is Nothing = False Then
            HSKP.UpdateDT(m_dtTimeAllotUpdate.GetChanges)
        End If

        If bClosing = False Then
            m_dtTimeAllotDisplay = HSKP.HSKPSetup_TimeUsageDisplay
            m_dtTimeAllotUpdate = HSKP.HSKPSetup_TimeUsageUpdate
            ' Writes the ID of the newly saved allotment back into hidden column 0. A later edit
            ' of the same row then takes the update path instead of inserting a second row. For
            ' example, a room type that showed 0 gets the ID that was created for it.
            grdTimAllot.Item(m_grdRoomType_RowID, 0) = GetTimeUsageID(m_grdRoomType_RoomTypeID)
            ' Empties the schedule rows, since SetupSchedule fetches them again for the next
            ' selected row.
            m_dtServiceSched.Clear()
        End If

        ' Clears the snapshot, including the room type ID. The combo handlers then ignore changes
        ' until the next row is selected, and ApplyChangesToServiceSched must therefore run before
        ' this method.
        m_grdRoomType_ApplyChange = False
        m_grdRoomType_RowID = 0
        m_grdRoomType_HSKPTUID = 0
        m_grdRoomType_RoomTypeID = 0
        m_grdRoomType_MinMake = 0
        m_grdRoomType_MinChange = 0

    End Sub

    ''' <summary>
    ''' Copies the daily and weekday combos into the schedule row of the selected room type, or adds
    ''' a new row, and then saves the changed rows. It depends on m_dtServiceSched and
    ''' m_iServiceSchedID having been set by SetupSchedule for that same room type.
    ''' </summary>
    Private Sub ApplyChangesToServiceSched(Optional ByVal bClosing As Boolean = False)
        Dim iRow As Integer
        Dim dtNewRow As DataRow

        If m_grdRoomType_ApplyChange Then
            If m_iServiceSchedID > 0 Then
                Do While iRow < m_dtServiceSched.Rows.Count
                    If m_dtServiceSched.Rows(iRow).Item("RoomTypeID") = m_grdRoomType_RoomTypeID Then
                        ' Non-numeric daily text is stored as 0. For example, a text of " 3 " is
                        ' trimmed and stored as 3.
                        If IsNumeric(Trim(cboDaily.Text)) Then
                            m_dtServiceSched.Rows(iRow).Item("DailyDaysChange") = CInt(Trim(cboDaily.Text))
                        Else
                            m_dtServiceSched.Rows(iRow).Item("DailyDaysChange") = 0
                        End If

                        ' Position 0 in a weekday combo means no day and is stored as DBNull. Any
                        ' other position is stored as the weekday ID itself, which matches how
                        ' SetupSchedule turns the ID back into a position.
                        If cboDay1.SelectedIndex > 0 Then
                            m_dtServiceSched.Rows(iRow).Item("WeekDayOneID") = cboDay1.SelectedIndex
                        Else
                            m_dtServiceSched.Rows(iRow).Item("WeekDayOneID") = DBNull.Value
                        End If

                        If cboDay2.SelectedIndex > 0 Then
                            m_dtServiceSched.Rows(iRow).Item("WeekDayTwoID") = cboDay2.SelectedIndex
                        Else
                            m_dtServiceSched.Rows(iRow).Item("WeekDayTwoID") = DBNull.Value
                        End If

                        If cboDay3.SelectedIndex > 0 Then
                            m_dtServiceSched.Rows(iRow).Item("WeekDayThreeID") = cboDay3.SelectedIndex
                        Else
                            m_dtServiceSched.Rows(iRow).Item("WeekDayThreeID") = DBNull.Value
                        End If

                        If cboDay4.SelectedIndex > 0 Then
                            m_dtServiceSched.Rows(iRow).Item("WeekDayFourID") = cboDay4.SelectedIndex
                        Else
                            m_dtServiceSched.Rows(iRow).Item("WeekDayFourID") = DBNull.Value
                        End If

                        If cboDay5.SelectedIndex > 0 Then
                            m_dtServiceSched.Rows(iRow).Item("WeekDayFiveID") = cboDay5.SelectedIndex
                        Else
                            m_dtServiceSched.Rows(iRow).Item("WeekDayFiveID") = DBNull.Value
                        End If

                        If cboDay6.SelectedIndex > 0 Then
                            m_dtServiceSched.Rows(iRow).Item("WeekDaySixID") = cboDay6.SelectedIndex
                        Else
                            m_dtServiceSched.Rows(iRow).Item("WeekDaySixID") = DBNull.Value
                        End If

                        If cboDay7.SelectedIndex > 0 Then
                            m_dtServiceSched.Rows(iRow).Item("WeekDaySevenID") = cboDay7.SelectedIndex
                        Else
                            m_dtServiceSched.Rows(iRow).Item("WeekDaySevenID") = DBNull.Value
                        End If

                        iRow = m_dtTimeAllotUpdate.Rows.Count
                    End If
                    iRow = iRow + 1
                Loop
            Else
                ' No schedule exists for this room type, so a row is built from the same combo
                ' mapping as the update path above.
                dtNewRow = m_dtServiceSched.NewRow()
                dtNewRow.Item("RoomTypeID") = m_grdRoomType_RoomTypeID
                If IsNumeric(Trim(cboDaily.Text)) Then
                    dtNewRow.Item("DailyDaysChange") = CInt(Trim(cboDaily.Text))
                Else
                    dtNewRow.Item("DailyDaysChange") = 0
                End If

                If cboDay1.SelectedIndex > 0 Then
                    dtNewRow.Item("WeekDayOneID") = cboDay1.SelectedIndex
                Else
                    dtNewRow.Item("WeekDayOneID") = DBNull.Value
                End If

                If cboDay2.SelectedIndex > 0 Then
                    dtNewRow.Item("WeekDayTwoID") = cboDay2.SelectedIndex
                Else
                    dtNewRow.Item("WeekDayTwoID") = DBNull.Value
                End If

                If cboDay3.SelectedIndex > 0 Then
                    dtNewRow.Item("WeekDayThreeID") = cboDay3.SelectedIndex
                Else
                    dtNewRow.Item("WeekDayThreeID") = DBNull.Value
                End If

                If cboDay4.SelectedIndex > 0 Then
                    dtNewRow.Item("WeekDayFourID") = cboDay4.SelectedIndex
                Else
                    dtNewRow.Item("WeekDayFourID") = DBNull.Value
                End If

                If cboDay5.SelectedIndex > 0 Then
                    dtNewRow.Item("WeekDayFiveID") = cboDay5.SelectedIndex
                Else
                    dtNewRow.Item("WeekDayFiveID") = DBNull.Value
                End If

                If cboDay6.SelectedIndex > 0 Then
                    dtNewRow.Item("WeekDaySixID") = cboDay6.SelectedIndex
                Else
                    dtNewRow.Item("WeekDaySixID") = DBNull.Value
                End If

                If cboDay7.SelectedIndex > 0 Then
                    dtNewRow.Item("WeekDaySevenID") = cboDay7.SelectedIndex
                Else
                    dtNewRow.Item("WeekDaySevenID") = DBNull.Value
                End If
                m_dtServiceSched.Rows.Add(dtNewRow)
            End If
        End If

        ' Clears the schedule ID so that it cannot carry over to the next room type.
        m_iServiceSchedID = 0

        If bClosing = False Then
            ' The combos are reset only while the form stays open. This happens before the save
            ' below, which still works because the row values were already copied.
            cboDaily.SelectedIndex = 0
            cboDay1.SelectedIndex = 0
            cboDay2.SelectedIndex = 0
            cboDay3.SelectedIndex = 0
            cboDay4.SelectedIndex = 0
            cboDay5.SelectedIndex = 0
            cboDay6.SelectedIndex = 0
            cboDay7.SelectedIndex = 0
        End If

        If m_dtServiceSched.GetChanges Is Nothing = False Then
            HSKP.UpdateDT(m_dtServiceSched.GetChanges)
        End If
    End Sub

    ''' <summary>
    ''' Fires after each selection move, but acts only when the selection enters a different data
    ''' row.
    ''' </summary>
    Private Sub grdTimAllot_AfterRowColChange(ByVal sender As Object, _
                                              ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdTimAllot.AfterRowColChange

        ' Row 0 is the header row, and a negative row means nothing is selected. Neither one is a
        ' room type.
        If e.NewRange.r1 <= 0 Then
            Exit Sub
        End If

        If m_grdRoomType_RowID <> e.NewRange.r1 Then
            ' Pending edits belong to the previous row, so they are saved before the snapshot is
            ' overwritten. The schedule is saved first because the allotment save clears the room
            ' type ID and the change flag that the schedule save checks.
            If m_grdRoomType_ApplyChange Then
                ApplyChangesToServiceSched(False)
                ApplyChangesToTimeAllotment(False)
            End If
            m_grdRoomType_RowID = e.NewRange.r1
            ' The snapshot is taken from the grid cells. For example, a new row holding ID 0 in
            ' column 0 is later inserted rather than updated.
            m_grdRoomType_HSKPTUID = grdTimAllot.Item(m_grdRoomType_RowID, 0)
            m_grdRoomType_RoomTypeID = grdTimAllot.Item(m_grdRoomType_RowID, 1)
            m_grdRoomType_MinMake = grdTimAllot.Item(m_grdRoomType_RowID, 3)
            m_grdRoomType_MinChange = grdTimAllot.Item(m_grdRoomType_RowID, 4)

            SetupSchedule()

        End If
    End Sub

    ''' <summary>
    ''' Fetches every service schedule and loads the first one matching the selected room type into
    ''' the combos. If none matches, the combos are reset and m_iServiceSchedID is set to 0.
    ''' </summary>
    Private Sub SetupSchedule()
        Dim iRow As Integer
        Dim bFound As Boolean = False

        iRow = 0
        ' Setting the combos below would otherwise set the change flag through their
        ' SelectedIndexChanged and TextChanged handlers.
        m_bLoading = True

        m_dtServiceSched = HSKP.HSKPSetup_ServiceSched()

        Do While iRow < m_dtServiceSched.Rows.Count
            ' A null RoomTypeID in a schedule row makes CInt fail here, so this code expects every
            ' schedule row to have one.
            If m_grdRoomType_RoomTypeID = CInt(m_dtServiceSched.Rows(iRow).Item("RoomTypeID")) Then

                m_iServiceSchedID = m_dtServiceSched.Rows(iRow).Item("ServiceScheduleID")
                If m_dtServiceSched.Rows(iRow).Item("DailyDaysChange") Is DBNull.Value Then
                    cboDaily.SelectedIndex = 0
                Else
                    ' The stored daily count is used directly as a list position. The count 2, for
                    ' example, selects the third item.
                    cboDaily.SelectedIndex = m_dtServiceSched.Rows(iRow).Item("DailyDaysChange")
                End If

                If m_dtServiceSched.Rows(iRow).Item("WeekDayOneID") Is DBNull.Value Then
                    cboDay1.SelectedIndex = 0
                Else
                    cboDay1.SelectedIndex = m_dtServiceSched.Rows(iRow).Item("WeekDayOneID")
                End If

                If m_dtServiceSched.Rows(iRow).Item("WeekDayTwoID") Is DBNull.Value Then
                    cboDay2.SelectedIndex = 0
                Else
                    cboDay2.SelectedIndex = m_dtServiceSched.Rows(iRow).Item("WeekDayTwoID")
                End If

                If m_dtServiceSched.Rows(iRow).Item("WeekDayThreeID") Is DBNull.Value Then
                    cboDay3.SelectedIndex = 0
                Else
                    cboDay3.SelectedIndex = m_dtServiceSched.Rows(iRow).Item("WeekDayThreeID")
                End If

                If m_dtServiceSched.Rows(iRow).Item("WeekDayFourID") Is DBNull.Value Then
                    cboDay4.SelectedIndex = 0
                Else
                    cboDay4.SelectedIndex = m_dtServiceSched.Rows(iRow).Item("WeekDayFourID")
                End If

                If m_dtServiceSched.Rows(iRow).Item("WeekDayFiveID") Is DBNull.Value Then
                    cboDay5.SelectedIndex = 0
                Else
                    cboDay5.SelectedIndex = m_dtServiceSched.Rows(iRow).Item("WeekDayFiveID")
                End If

                If m_dtServiceSched.Rows(iRow).Item("WeekDaySixID") Is DBNull.Value Then
                    cboDay6.SelectedIndex = 0
                Else
                    cboDay6.SelectedIndex = m_dtServiceSched.Rows(iRow).Item("WeekDaySixID")
                End If

                If m_dtServiceSched.Rows(iRow).Item("WeekDaySevenID") Is DBNull.Value Then
                    cboDay7.SelectedIndex = 0
                Else
                    cboDay7.SelectedIndex = m_dtServiceSched.Rows(iRow).Item("WeekDaySevenID")
                End If

                bFound = True
                iRow = m_dtServiceSched.Rows.Count
            End If
            iRow = iRow + 1
        Loop

        ' With no schedule for the room type, blank combos and an ID of 0 make the next save
        ' insert a new schedule row.
        If bFound = False Then
            cboDaily.SelectedIndex = 0
            cboDay1.SelectedIndex = 0
            cboDay2.SelectedIndex = 0
            cboDay3.SelectedIndex = 0
            cboDay4.SelectedIndex = 0
            cboDay5.SelectedIndex = 0
            cboDay6.SelectedIndex = 0
            cboDay7.SelectedIndex = 0
            m_iServiceSchedID = 0
        End If

        m_bLoading = False
    End Sub

    ''' <summary>
    ''' Reads both minute cells of the edited row into the snapshot. A cell that is not numeric is
    ''' set back to 0 with a message. After either outcome the row is marked as changed, so it is
    ''' saved when the selection moves or the form closes.
    ''' </summary>
    Private Sub grdTimAllot_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTimAllot.AfterEdit

        ' Each column is checked on its own. An edit that leaves both cells non-numeric therefore
        ' shows the message twice.
        If IsNumeric(Trim(grdTimAllot.Item(e.Row, 3))) Then
            m_grdRoomType_MinMake = grdTimAllot.Item(e.Row, 3)
        Else
            m_grdRoomType_MinMake = 0
            grdTimAllot.Item(e.Row, 3) = 0
            MsgBox(m_sMsg_Only_Numeric_entries_are_valid)
        End If

        If IsNumeric(Trim(grdTimAllot.Item(e.Row, 4))) Then
            m_grdRoomType_MinChange = grdTimAllot.Item(e.Row, 4)
        Else
            m_grdRoomType_MinChange = 0
            grdTimAllot.Item(e.Row, 4) = 0
            MsgBox(m_sMsg_Only_Numeric_entries_are_valid)
        End If

        m_grdRoomType_ApplyChange = True
    End Sub


    ''' <summary>
    ''' Each combo handler below sets the change flag only for a user change. Changes made while
    ''' m_bLoading is set are ignored, and so are changes made when no room type is selected (ID 0,
    ''' such as right after a save clears the snapshot).
    ''' </summary>
    Private Sub cboDaily_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDaily.SelectedIndexChanged
        If m_bLoading = False Then
            If m_grdRoomType_RoomTypeID > 0 Then
                m_grdRoomType_ApplyChange = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The same rule applies to each weekday combo.
    ''' </summary>
    Private Sub cboDay1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDay1.SelectedIndexChanged
        If m_bLoading = False Then
            If m_grdRoomType_RoomTypeID > 0 Then
                m_grdRoomType_ApplyChange = True
            End If
        End If
    End Sub

    Private Sub cboDay2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDay2.SelectedIndexChanged
        If m_bLoading = False Then
            If m_grdRoomType_RoomTypeID > 0 Then
                m_grdRoomType_ApplyChange = True
            End If
        End If
    End Sub

    Private Sub cboDay3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDay3.SelectedIndexChanged
        If m_bLoading = False Then
            If m_grdRoomType_RoomTypeID > 0 Then
                m_grdRoomType_ApplyChange = True
            End If
        End If
    End Sub
    Private Sub cboDay4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDay4.SelectedIndexChanged
        If m_bLoading = False Then
            If m_grdRoomType_RoomTypeID > 0 Then
                m_grdRoomType_ApplyChange = True
            End If
        End If
    End Sub

    Private Sub cboDay5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDay5.SelectedIndexChanged
        If m_bLoading = False Then
            If m_grdRoomType_RoomTypeID > 0 Then
                m_grdRoomType_ApplyChange = True
            End If
        End If
    End Sub
    Private Sub cboDay6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDay6.SelectedIndexChanged
        If m_bLoading = False Then
            If m_grdRoomType_RoomTypeID > 0 Then
                m_grdRoomType_ApplyChange = True
            End If
        End If
    End Sub

    Private Sub cboDay7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDay7.SelectedIndexChanged
        If m_bLoading = False Then
            If m_grdRoomType_RoomTypeID > 0 Then
                m_grdRoomType_ApplyChange = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Typing into a combo raises TextChanged without necessarily changing the selection, so text
    ''' changes set the flag as well.
    ''' </summary>
    Private Sub cboDaily_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDaily.TextChanged
        If m_bLoading = False Then
            If m_grdRoomType_RoomTypeID > 0 Then
                m_grdRoomType_ApplyChange = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The same text rule applies to each weekday combo.
    ''' </summary>
    Private Sub cboDay1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDay1.TextChanged
        If m_bLoading = False Then
            If m_grdRoomType_RoomTypeID > 0 Then
                m_grdRoomType_ApplyChange = True
            End If
        End If
    End Sub

    Private Sub cboDay2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDay2.TextChanged
        If m_bLoading = False Then
            If m_grdRoomType_RoomTypeID > 0 Then
                m_grdRoomType_ApplyChange = True
            End If
        End If
    End Sub

    Private Sub cboDay3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDay3.TextChanged
        If m_bLoading = False Then
            If m_grdRoomType_RoomTypeID > 0 Then
                m_grdRoomType_ApplyChange = True
            End If
        End If
    End Sub
    Private Sub cboDay4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDay4.TextChanged
        If m_bLoading = False Then
            If m_grdRoomType_RoomTypeID > 0 Then
                m_grdRoomType_ApplyChange = True
            End If
        End If
    End Sub

    Private Sub cboDay5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDay5.TextChanged
        If m_bLoading = False Then
            If m_grdRoomType_RoomTypeID > 0 Then
                m_grdRoomType_ApplyChange = True
            End If
        End If
    End Sub

    Private Sub cboDay6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDay6.TextChanged
        If m_bLoading = False Then
            If m_grdRoomType_RoomTypeID > 0 Then
                m_grdRoomType_ApplyChange = True
            End If
        End If
    End Sub

    Private Sub cboDay7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDay7.TextChanged
        If m_bLoading = False Then
            If m_grdRoomType_RoomTypeID > 0 Then
                m_grdRoomType_ApplyChange = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves pending edits before the form closes. The order matches the row-change path, and True
    ''' skips the reloads and combo resets that a closing form does not need.
    ''' </summary>
    Private Sub frmHSKP_SetTimAll_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        ApplyChangesToServiceSched(True)
        ApplyChangesToTimeAllotment(True)
        m_grdRoomType_ApplyChange = False
    End Sub

    ''' <summary>
    ''' Row 0 of the system parameters is read once, when the form is created. It both fills the
    ''' checkbox and is written back by the handler below.
    ''' </summary>
    Dim DT_SysParam As DataTable = Business.Management.GetSystemParam.Tables(0)
    Dim bLoad As Boolean
    ''' <summary>
    ''' Saves the checkbox state into system parameter row 0 straight away, unless the form is still
    ''' loading. AcceptChanges then marks the row as unchanged, so later updates do not send it
    ''' again. Any exception is caught and discarded without a message.
    ''' </summary>
    Private Sub chkSetRoomDirtyOnCheckOut_CheckedChanged(sender As Object, e As EventArgs) Handles chkSetRoomDirtyOnCheckOut.CheckedChanged
        Try
            If Not bLoad Then
                DT_SysParam.Rows(0)("SetRoomDirtyOnCheckOut") = chkSetRoomDirtyOnCheckOut.Checked
                Globals.SQLServer.UpdateByDataTable(DT_SysParam, "")
                DT_SysParam.AcceptChanges()
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
