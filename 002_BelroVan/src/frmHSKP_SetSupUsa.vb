' Maintains housekeeping supply items and, for the selected item, how many of it each room type
' uses for a make (stay-over) and a change (check-out). On load the form fetches the item list,
' room types and two supply-usage tables from HSKP. It binds the items to the grdUsage TrueDBGrid
' and fills the grdRoomType FlexGrid with one row per room type for the selected item. A count
' edit is captured into the m_grdRoomType_* fields by AfterEdit and written by
' ApplyChangesToRoomType when the row changes or the form is left; item edits go through
' ApplyChangesToUsage, which saves, reloads the tables and rebinds. Option Compare Text makes
' every = string comparison here case-insensitive.
Option Compare Text
Option Explicit On

Imports System.Windows.Forms
Imports BelroVan.Business

Public Class frmHSKP_SetSupUsa

    ''' <summary>
    ''' Texts used for grid captions and messages; as public fields, code outside the class can
    ''' change them before the grids are built.
    ''' </summary>
    Public m_sMsg_ITEM As String = "ITEM"
    Public m_sMsg_DESC As String = "DESC"
    Public m_sMsg_COST As String = "COST"
    ''' <summary>
    ''' Used as the NumberFormat of the cost column, not as a caption.
    ''' </summary>
    Public m_sMsg_Currency As String = "Currency"
    Public m_sMsg_RM_TYPE As String = "RM TYPE"
    Public m_sMsg_Num_MAKE As String = "# MAKE"
    Public m_sMsg_Num_CHANGE As String = "# CHANGE"

    Public m_sMsg_ThisItemIsCurrentlyUsed As String = "This item is currently used."
    Public m_sMsg_OnlyNumericEntriesAreValid As String = "Only Numeric entries are valid"

    Public m_sMsg_NoDupsAllowed As String = "No duplicates allowed."

    ''' <summary>
    ''' m_dtSupplyUsage is read only to fill grdRoomType and carries the RoomType name.
    ''' m_dtSupplyUsagePrimary is the table that is edited, sent to HSKP.UpdateDT and checked by
    ''' IsItemUsed; both are replaced after each save.
    ''' </summary>
    Private m_dtSupplyUsage As New DataTable
    Private m_dtItemList As New DataTable
    Private m_dtSupplyUsagePrimary As New DataTable

    ''' <summary>
    ''' Item ID whose room-type counts grdRoomType shows, read from hidden column 0 of grdUsage.
    ''' </summary>
    Private m_SelectedItemID As Integer

    ''' <summary>
    ''' Index of the last grdUsage row handled, so RowColChange rebuilds grdRoomType only when the
    ''' row really changes.
    ''' </summary>
    Private m_iSelItemRow As Integer

    Private m_dtRoomType As New DataTable

    ''' <summary>
    ''' True while a grid is being rebuilt; BeforeColUpdate skips its duplicate check while it is
    ''' set.
    ''' </summary>
    Private m_bLoading As Boolean

    ''' <summary>
    ''' Pending room-type edit, filled by AfterEdit and consumed by ApplyChangesToRoomType. An
    ''' HSKPSUID of 0 means no usage record exists yet, so saving inserts instead of updating.
    ''' </summary>
    Private m_grdRoomType_ApplyChange As Boolean
    ''' <summary>
    ''' Last grdRoomType row seen, so AfterRowColChange reacts only to moves between rows, not
    ''' between columns.
    ''' </summary>
    Private m_grdRoomType_RowID As Integer
    Private m_grdRoomType_HSKPItemID As Integer
    Private m_grdRoomType_HSKPSUID As Integer
    Private m_grdRoomType_RoomTypeID As Integer
    Private m_grdRoomType_MakeNum As Integer
    Private m_grdRoomType_ChangeNum As Integer

    ''' <summary>
    ''' Scans every row without stopping, so the ID of the last matching item wins and 0 is returned
    ''' when none matches. Example: rows "Soap"/3 and " soap "/7 give 7 for "SOAP".
    ''' </summary>
    Private Function GetItemID(ByVal sItem As String) As Integer
        Dim iIndex As Integer
        Dim iID As Integer

        Do While iIndex < m_dtItemList.Rows.Count
            If UCase(Trim(sItem)) = UCase(Trim(CStr(m_dtItemList.Rows(iIndex).Item("HSKPItem")))) Then
                iID = CInt(m_dtItemList.Rows(iIndex).Item("HSKPItemID"))
            End If
            iIndex = iIndex + 1
        Loop

        GetItemID = iID
    End Function

    Private Sub frmHSKP_SetSupUsa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All four tables are loaded before either grid is set up, because both setup routines
        ' read them.
        Translate.TranslateForm(Me)

        m_dtItemList = HSKP.HSKPSetup_ItemList()

        m_dtRoomType = HSKP.HSKPSetup_RoomType()

        m_dtSupplyUsagePrimary = HSKP.HSKPSetup_SupplyUsageUpdate()
        m_dtSupplyUsage = HSKP.HSKPSetup_SupplyUsage()

        Call SetupGrid_Usage()
        grdRoomType.Visible = False
        grdRoomType.Enabled = False

        ' With one item or none, grdRoomType stays hidden and disabled until a row change in
        ' grdUsage rebuilds it.
        If m_dtItemList.Rows.Count > 1 Then
            grdUsage.SelectedRows.Add(1)
            m_iSelItemRow = 0

            ' Column 0 is the hidden item ID column of the current grdUsage row.
            m_SelectedItemID = CInt(grdUsage.Columns(0).Text)
            Call SetupGrid_RoomType()
        End If

    End Sub

    ''' <summary>
    ''' Counts grdUsage rows whose trimmed item text equals sItem; BeforeColUpdate rejects the edit
    ''' when the count is above 0.
    ''' </summary>
    Private Function GetTotCountUsage(ByVal sItem As String) As Integer
        Dim iIndex As Integer
        Dim iTotCount As Integer

        iIndex = 0
        Do While iIndex < grdUsage.RowCount
            Dim sCompItem As String = UCase(Trim(grdUsage.Columns(1).CellText(iIndex)))

            If UCase(Trim(sItem)) = sCompItem Then
                iTotCount += 1
            End If

            iIndex += 1
        Loop

        GetTotCountUsage = iTotCount

    End Function

    ''' <summary>
    ''' Rebinds grdUsage to m_dtItemList and styles it. Setting DataSource to Nothing first forces a
    ''' fresh bind when the field already points at a reloaded table.
    ''' </summary>
    Private Sub SetupGrid_Usage()
        Dim c1grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid = grdUsage

        m_bLoading = True

        With c1grid
            .DataSource = Nothing
            .DataSource = m_dtItemList

            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor

            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .Splits(0).DisplayColumns(0).Style.BackColor = Utility.GridFrozenColColor
            .BackColor = Utility.GridBkgrColor

            ' The ID column stays bound but hidden; other handlers read it through
            ' Columns(0).Text.
            .Splits(0).DisplayColumns(0).Visible = False

            .Splits(0).DisplayColumns(1).Width = 130
            .Splits(0).DisplayColumns(2).Width = 120
            .Splits(0).DisplayColumns(3).Width = 80

            .Columns(1).Caption = m_sMsg_ITEM
            .Columns(2).Caption = m_sMsg_DESC
            .Columns(3).Caption = m_sMsg_COST
            .Columns(3).NumberFormat = m_sMsg_Currency

            .Splits(0).ColumnCaptionHeight = 30

            ' Adding and deleting rows fire AfterInsert, BeforeDelete and AfterDelete, which save
            ' through ApplyChangesToUsage.
            .AllowAddNew = True
            .AllowDelete = True
        End With

        m_bLoading = False

    End Sub

    ''' <summary>
    ''' Saves only when m_dtItemList has pending changes. When pLeaving is True the tables are not
    ''' reloaded and the grid is not rebound, since the form is being left.
    ''' </summary>
    Private Sub ApplyChangesToUsage(Optional ByVal pLeaving As Boolean = False)

        If m_dtItemList.GetChanges() IsNot Nothing Then
            Call HSKP.UpdateDT(m_dtItemList.GetChanges())

            If pLeaving = False Then
                ' Reloading gives new items their database IDs and refreshes the usage tables that
                ' IsItemUsed and SetupGrid_RoomType read.
                m_dtItemList = HSKP.HSKPSetup_ItemList()
                m_dtSupplyUsagePrimary = HSKP.HSKPSetup_SupplyUsageUpdate()
                m_dtSupplyUsage = HSKP.HSKPSetup_SupplyUsage()
                Call SetupGrid_Usage()
            End If
        End If

    End Sub

    Private Sub frmHSKP_SetSupUsa_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        ' Room-type edits are saved before item edits, each through its own routine.
        Call ApplyChangesToRoomType()
        Call ApplyChangesToUsage(True)
    End Sub

    Private Sub grdUsage_AfterUpdate(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Saves item edits through the same path as insert and delete.
        Call ApplyChangesToUsage()
    End Sub

    ''' <summary>
    ''' Returns True when any row of m_dtSupplyUsagePrimary references iItemID. Setting iIndex to
    ''' the row count ends the loop at the first match.
    ''' </summary>
    Private Function IsItemUsed(ByVal iItemID As Integer) As Boolean
        Dim iIndex As Integer
        Dim bUsed As Boolean = False

        iIndex = 0
        Do While iIndex < m_dtSupplyUsagePrimary.Rows.Count
            If iItemID = m_dtSupplyUsagePrimary.Rows(iIndex).Item("HSKPItemID") Then
                bUsed = True
                iIndex = m_dtSupplyUsagePrimary.Rows.Count
            End If

            iIndex = iIndex + 1
        Loop

        IsItemUsed = bUsed
    End Function

    Private Sub grdUsage_BeforeDelete(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdUsage.BeforeDelete
        grdUsage.Focus()
        ' Cancelling keeps the row in both the grid and the table, so an item referenced by supply
        ' usage cannot be deleted.
        If IsItemUsed(CInt(grdUsage.Columns(0).Text)) = True Then
            MsgBox(m_sMsg_ThisItemIsCurrentlyUsed)
            e.Cancel = True
        End If
    End Sub

    Private Sub grdUsage_AfterDelete(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdUsage.AfterDelete
        Call ApplyChangesToUsage()
    End Sub

    Private Sub grdUsage_RowColChange(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles grdUsage.RowColChange
        ' Rebuilds grdRoomType only for a real destination row that differs from the last one
        ' handled.
        If grdUsage.DestinationRow > -1 Then
            If m_iSelItemRow <> grdUsage.DestinationRow Then
                m_iSelItemRow = grdUsage.DestinationRow

                ' A new row has no ID in column 0 yet, so grdRoomType is left as it was.
                If IsNumeric(grdUsage.Columns(0).Text) Then
                    m_SelectedItemID = CInt(grdUsage.Columns(0).Text)
                    SetupGrid_RoomType()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds grdRoomType with header row 0 and one row per room type, in m_dtRoomType order.
    ''' Columns 0 to 2 hold hidden usage, room type and item IDs; columns 3 to 5 hold the name, make
    ''' count and change count. Null database values become 0 or an empty string.
    ''' </summary>
    Private Sub SetupGrid_RoomType()
        Dim iRMIndex As Integer
        Dim iRMID As Integer
        Dim iRMIndex2 As Integer
        Dim iItemID As Integer
        Dim iRowIndex As Integer

        m_bLoading = True

        ' When column 0 is not numeric the grid is not rebuilt, but m_bLoading is still set and
        ' cleared.
        If IsNumeric(grdUsage.Columns(0).Text) Then
            With grdRoomType
                grdRoomType.Clear()
                .Cols.Count = 6
                ' The extra row holds the headers, so room type n lands on grid row n+1.
                .Rows.Count = m_dtRoomType.Rows.Count + 1

                grdRoomType.Styles.EmptyArea.BackColor = Utility.GridBkgrColor

                With grdRoomType.GetCellRange(0, 1, 0, 5)
                    .StyleNew.BackColor = Utility.GridHeaderBkgrColor
                    .StyleNew.ForeColor = Utility.GridHeaderTextColor
                    .StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    .StyleNew.WordWrap = False
                End With

                grdRoomType.GetCellRange(1, 1, grdRoomType.Rows.Count, 5)

                .Cols(0).Visible = False
                .Cols(1).Visible = False
                .Cols(2).Visible = False
                .Cols(3).Width = 110
                .Cols(3).AllowEditing = True
                .Cols(4).Width = 100
                .Cols(4).AllowEditing = True
                .Cols(5).Width = 100
                .Cols(5).AllowEditing = True

                grdRoomType.Rows(0).Height = 30

                grdRoomType.Item(0, 3) = m_sMsg_RM_TYPE

                grdRoomType.Item(0, 4) = m_sMsg_Num_MAKE
                grdRoomType.Item(0, 5) = m_sMsg_Num_CHANGE
            End With

            iItemID = CInt(grdUsage.Columns(0).Text)
            iRowIndex = 1

            'loop through room types
            Do While iRMIndex < m_dtRoomType.Rows.Count
                iRMID = CInt(m_dtRoomType.Rows(iRMIndex).Item("RoomTypeID"))

                ' Looks for the usage row matching both the current item and room type. If there
                ' is none, that grid row stays blank after Clear.
                For iRMIndex2 = 0 To m_dtSupplyUsage.Rows.Count - 1
                    If m_dtSupplyUsage.Rows(iRMIndex2).Item("RoomTypeID") IsNot DBNull.Value And m_dtSupplyUsage.Rows(iRMIndex2).Item("HSKPItemID") IsNot DBNull.Value Then
                        If iItemID = m_dtSupplyUsage.Rows(iRMIndex2).Item("HSKPItemID") And iRMID = m_dtSupplyUsage.Rows(iRMIndex2).Item("RoomTypeID") Then

                            ' HSKPSupplyUsageID
                            If m_dtSupplyUsage.Rows(iRMIndex2).Item("HSKPSupplyUsageID") Is DBNull.Value Then
                                grdRoomType.Item(iRowIndex, 0) = 0
                            Else
                                grdRoomType.Item(iRowIndex, 0) = CInt(m_dtSupplyUsage.Rows(iRMIndex2).Item("HSKPSupplyUsageID"))
                            End If

                            ' RoomTypeID
                            If m_dtSupplyUsage.Rows(iRMIndex2).Item("RoomTypeID") Is DBNull.Value Then
                                grdRoomType.Item(iRowIndex, 1) = 0
                            Else
                                grdRoomType.Item(iRowIndex, 1) = CInt(m_dtSupplyUsage.Rows(iRMIndex2).Item("RoomTypeID"))
                            End If

                            ' HSKPItemID
                            If m_dtSupplyUsage.Rows(iRMIndex2).Item("HSKPItemID") Is DBNull.Value Then
                                grdRoomType.Item(iRowIndex, 2) = 0
                            Else
                                grdRoomType.Item(iRowIndex, 2) = CInt(m_dtSupplyUsage.Rows(iRMIndex2).Item("HSKPItemID"))
                            End If

                            ' RoomType
                            If m_dtSupplyUsage.Rows(iRMIndex2).Item("RoomType") Is DBNull.Value Then
                                grdRoomType.Item(iRowIndex, 3) = String.Empty
                            Else
                                grdRoomType.Item(iRowIndex, 3) = CStr(m_dtSupplyUsage.Rows(iRMIndex2).Item("RoomType"))
                            End If

                            ' NumberForStayOver
                            If m_dtSupplyUsage.Rows(iRMIndex2).Item("NumberForStayOver") Is DBNull.Value Then
                                grdRoomType.Item(iRowIndex, 4) = 0
                            Else
                                grdRoomType.Item(iRowIndex, 4) = CInt(m_dtSupplyUsage.Rows(iRMIndex2).Item("NumberForStayOver"))
                            End If

                            ' NumberForCO
                            If m_dtSupplyUsage.Rows(iRMIndex2).Item("NumberForCO") Is DBNull.Value Then
                                grdRoomType.Item(iRowIndex, 5) = 0
                            Else
                                grdRoomType.Item(iRowIndex, 5) = CInt(m_dtSupplyUsage.Rows(iRMIndex2).Item("NumberForCO"))
                            End If

                            ' Ends the For loop after the first match.
                            iRMIndex2 = m_dtSupplyUsage.Rows.Count
                        End If
                    End If
                Next iRMIndex2

                iRMIndex = iRMIndex + 1
                iRowIndex = iRowIndex + 1
            Loop

            grdRoomType.Visible = True
            grdRoomType.Enabled = True
        End If
        m_bLoading = False
    End Sub

    ''' <summary>
    ''' Applies the pending room-type edit to m_dtSupplyUsagePrimary, sends every pending change of
    ''' that table to the database, and then reloads both usage tables.
    ''' </summary>
    Private Sub ApplyChangesToRoomType()
        Dim rowIndex As Integer

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If m_grdRoomType_ApplyChange = True Then

            ' ----------------------------------------------------
            ' Check and see whether new supply usage must be added
            ' ----------------------------------------------------
            If m_grdRoomType_HSKPSUID = 0 Then
                Dim datRow As DataRow = m_dtSupplyUsagePrimary.NewRow

                datRow("HSKPItemID") = m_grdRoomType_HSKPItemID
                datRow("RoomTypeID") = m_grdRoomType_RoomTypeID
                datRow("NumberForStayOver") = m_grdRoomType_MakeNum
                datRow("NumberForCO") = m_grdRoomType_ChangeNum

                If m_grdRoomType_MakeNum <> 0 Or m_grdRoomType_ChangeNum <> 0 Then m_dtSupplyUsagePrimary.Rows.Add(datRow)
            Else
                ' Existing one seleted, determine whether it should be deleted or just updated
                Do While rowIndex < m_dtSupplyUsagePrimary.Rows.Count
                    ' Reading fields of a deleted DataRow throws, so rows already marked deleted
                    ' are skipped.
                    If m_dtSupplyUsagePrimary.Rows(rowIndex).RowState <> DataRowState.Deleted Then

                        If m_grdRoomType_HSKPSUID = m_dtSupplyUsagePrimary.Rows(rowIndex).Item("HSKPSupplyUsageID") Then
                            ' Both counts at 0 delete the existing record; any other values update
                            ' it in place.
                            If m_grdRoomType_MakeNum = 0 And m_grdRoomType_ChangeNum = 0 Then
                                m_dtSupplyUsagePrimary.Rows(rowIndex).Delete()
                            Else
                                m_dtSupplyUsagePrimary.Rows(rowIndex).Item("NumberForStayOver") = m_grdRoomType_MakeNum
                                m_dtSupplyUsagePrimary.Rows(rowIndex).Item("NumberForCO") = m_grdRoomType_ChangeNum
                            End If

                            ' Stops the scan after the matching usage ID has been handled.
                            rowIndex = m_dtSupplyUsagePrimary.Rows.Count
                        End If
                    End If

                    rowIndex = rowIndex + 1
                Loop
            End If
        End If

        If m_dtSupplyUsagePrimary.GetChanges() IsNot Nothing Then
            Call HSKP.UpdateDT(m_dtSupplyUsagePrimary.GetChanges())
        End If

        ' The reload gives inserted rows their usage IDs and drops deleted ones from both tables.
        m_dtSupplyUsage = HSKP.HSKPSetup_SupplyUsage()
        m_dtSupplyUsagePrimary = HSKP.HSKPSetup_SupplyUsageUpdate()

        ' Clearing the flag makes a later call save nothing new unless AfterEdit sets it again.
        m_grdRoomType_ApplyChange = False
        m_grdRoomType_HSKPItemID = 0
        m_grdRoomType_RoomTypeID = 0
        m_grdRoomType_MakeNum = 0
        m_grdRoomType_ChangeNum = 0

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
    End Sub

    Private Sub grdRoomType_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRoomType.AfterEdit
        ' Both count cells must be numeric, and the whole row is captured even though only one
        ' cell was edited.
        If IsNumeric(Trim(CStr(grdRoomType(e.Row, 4)))) And IsNumeric(Trim(CStr(grdRoomType(e.Row, 5)))) Then
            m_grdRoomType_HSKPSUID = CInt(grdRoomType(e.Row, 0))
            m_grdRoomType_HSKPItemID = CInt(grdRoomType(e.Row, 2))
            m_grdRoomType_RoomTypeID = CInt(grdRoomType(e.Row, 1))
            m_grdRoomType_MakeNum = CInt(grdRoomType(e.Row, 4))
            m_grdRoomType_ChangeNum = CInt(grdRoomType(e.Row, 5))
            m_grdRoomType_ApplyChange = True
        Else
            ' Only the edited cell is reset to 0. Example: typing "abc" in the change column sets
            ' that cell and m_grdRoomType_ChangeNum to 0. The pending flag is left as it was, so
            ' an earlier captured edit stays pending.
            If e.Col = 4 Then
                m_grdRoomType_MakeNum = 0
                grdRoomType(e.Row, 4) = 0
            ElseIf e.Col = 5 Then
                m_grdRoomType_ChangeNum = 0
                grdRoomType(e.Row, 5) = 0
            End If

            MsgBox(m_sMsg_OnlyNumericEntriesAreValid)
        End If

    End Sub

    Private Sub grdRoomType_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdRoomType.AfterRowColChange
        Dim bRefresh As Boolean

        ' Saving happens when the cursor leaves a row, not after each cell edit, so both counts of
        ' a row are written together.
        If Not m_grdRoomType_RowID = grdRoomType.Row Then
            If m_grdRoomType_ApplyChange = True Then
                ' A rebuild is needed only when this save inserts a record (HSKPSUID 0) or deletes
                ' one (both counts 0). Example: an existing record set to 0 and 0 is deleted.
                ' bRefresh stays False when nothing is pending.
                If (m_grdRoomType_ChangeNum = 0 And m_grdRoomType_MakeNum = 0) Or m_grdRoomType_HSKPSUID = 0 Then
                    bRefresh = True
                Else
                    bRefresh = False
                End If

                Call ApplyChangesToRoomType()
            End If

            ' A record was just added or deleted, so the grid is rebuilt to refresh its usage ID
            ' in column 0.
            If bRefresh = True Then
                Call SetupGrid_RoomType()
            End If
            ' Recorded after any rebuild, so the next column move within this row does not trigger
            ' a save.
            m_grdRoomType_RowID = grdRoomType.Row
        End If
    End Sub

    Private Sub grdUsage_AfterInsert(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdUsage.AfterInsert
        ' ApplyChangesToUsage rebinds only when there were changes; the second setup call rebinds
        ' the grid in every case.
        Call ApplyChangesToUsage()
        Call SetupGrid_Usage()
    End Sub

    Private Sub grdUsage_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdUsage.BeforeColUpdate
        If Not m_bLoading Then
            ' Only the item column is checked; m_bLoading keeps rebinds from raising the duplicate
            ' message.
            If e.ColIndex = 1 Then
                If GetTotCountUsage(grdUsage.Columns(1).Text) > 0 Then
                    MsgBox(m_sMsg_NoDupsAllowed)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub
End Class
