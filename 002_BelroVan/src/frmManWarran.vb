' A form for picking a warranty item and recording its serial numbers against rooms and common
' areas, with the changes saved through Business.Maintenance. On Enter it loads three tables: a
' working list, a snapshot copy of that list taken at load, and the primary list. It then fills
' the item grid and selects the current row. When the user picks a different item, pending edits
' are first pushed into the primary list by UpdatePrimaryTable, the tables are reloaded if
' anything was saved, and the room and common-area grids are rebuilt for the new item. Edits in
' the two location grids only change working-list rows and mark them Modified, so nothing reaches
' the data layer until the item changes or the form raises Leave.
Option Compare Text
Option Strict Off

Imports BelroVan.Business

Public Class frmManWarran
    Inherits System.Windows.Forms.Form

#Region "vars"
    ''' <summary>
    ''' Item rows shown in grdWarrantyItem. Table row i appears in grid row i + 1 because row 0 is
    ''' the header.
    ''' </summary>
    Private mdtMaintWarrantyItem As New DataTable
    ''' <summary>
    ''' The table written back through Business.Maintenance.UpdateDataTable. It is fetched again
    ''' after every immediate add or delete, so its rows always reflect what was last committed plus
    ''' any in-place edits still pending.
    ''' </summary>
    Private mdtPrimaryWarrantyList As New DataTable
    ''' <summary>
    ''' Working list holding one row per room or common area with MaintWarrantyListID,
    ''' WarrantyItemID, SerialNumber and a Modified flag. The AfterEdit handlers change it and
    ''' UpdatePrimaryTable reads it.
    ''' </summary>
    Private mdtMaintWarrantyList As New DataTable
    ''' <summary>
    ''' Snapshot of the working list taken right after loading. UpdatePrimaryTable compares it to
    ''' the working list by row index, so both tables must keep the same rows in the same order
    ''' between loads.
    ''' </summary>
    Private mdtMaintWarrantyListCopy As New DataTable
    ''' <summary>
    ''' The item whose serial numbers the location grids show and edit. SelChange compares it with
    ''' the hidden ID in column 0 of the item grid to detect a switch.
    ''' </summary>
    Private mWarrantyItemID As Integer
    ''' <summary>
    ''' Set while grids are being filled so the Click and SelChange handlers return without acting
    ''' on half-built rows.
    ''' </summary>
    Private mbLoading As Boolean
#End Region

    Public Property WarrantyItemID() As Integer
        Get
        End Get
        Set(ByVal Value As Integer)
            ' Only the item grid is rebuilt here; the location grids and the list tables keep
            ' their current contents.
            mWarrantyItemID = Value
            ' Raising the flag before the rebuild stops SelChange from running UpdatePrimaryTable
            ' while rows are rewritten.
            mbLoading = True
            Cursor.Current = Cursors.WaitCursor
            SetupgrdWarrantyItem()
            mbLoading = False
            Cursor.Current = Cursors.Arrow
        End Set
    End Property

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub frmManWarran_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs the form translation once, when the form first loads.
        Globals.Translate.TranslateForm(Me)
    End Sub

#Region "Warranty Item Grid"
    ''' <summary>
    ''' Rebuilds the item grid from a fresh fetch. Column 0 holds the hidden WarrantyItemID that
    ''' SelChange reads; columns 3 to 8 hold hidden contact fields; columns 1, 2, 9, 10 and 11 are
    ''' visible and read-only. For example, 3 items give Rows.Count 4: one header row and three data
    ''' rows.
    ''' </summary>
    Private Sub SetupgrdWarrantyItem()

        mdtMaintWarrantyItem = Business.Maintenance.GetMaintWarrantyItem

        With grdWarrantyItem
            .Cols.Count = 12
            ' One extra row for the header row 0.
            .Rows.Count = mdtMaintWarrantyItem.Rows.Count + 1
            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor
            .Cols(0).Visible = False
            .Cols(1).Width = 127
            .Cols(2).Width = 130
            .Cols(3).Visible = False
            .Cols(4).Visible = False
            .Cols(5).Visible = False
            .Cols(6).Visible = False
            .Cols(7).Visible = False
            .Cols(8).Visible = False
            .Cols(9).Width = 120
            .Cols(10).Width = 100
            .Cols(11).Width = 100

            grdWarrantyItem(0, 1) = m_sMsg_0x0004c01d_ITEM
            grdWarrantyItem(0, 2) = m_sMsg_0x47b845b9_COMPANY
            grdWarrantyItem(0, 9) = m_sMsg_0xb2bd776e_INVOICE_
            grdWarrantyItem(0, 10) = m_sMsg_0x067c4741_PURCHASED
            grdWarrantyItem(0, 11) = m_sMsg_0x34765b1c_WARRANTY
            .Rows(0).Height = 30

            .Cols(1).AllowEditing = False
            .Cols(2).AllowEditing = False
            .Cols(9).AllowEditing = False
            .Cols(10).AllowEditing = False
            .Cols(11).AllowEditing = False

            ' Data row intIdx goes to grid row intIdx + 1, below the header.
            For intIdx As Integer = 0 To mdtMaintWarrantyItem.Rows.Count - 1
                grdWarrantyItem(intIdx + 1, 0) = mdtMaintWarrantyItem.Rows(intIdx).Item("WarrantyItemID")
                grdWarrantyItem(intIdx + 1, 1) = mdtMaintWarrantyItem.Rows(intIdx).Item("Description")
                grdWarrantyItem(intIdx + 1, 2) = mdtMaintWarrantyItem.Rows(intIdx).Item("CompanyName")
                grdWarrantyItem(intIdx + 1, 3) = mdtMaintWarrantyItem.Rows(intIdx).Item("Contact")
                grdWarrantyItem(intIdx + 1, 4) = mdtMaintWarrantyItem.Rows(intIdx).Item("CountryCode")
                grdWarrantyItem(intIdx + 1, 5) = mdtMaintWarrantyItem.Rows(intIdx).Item("AreaCode")
                grdWarrantyItem(intIdx + 1, 6) = mdtMaintWarrantyItem.Rows(intIdx).Item("Telephone")
                grdWarrantyItem(intIdx + 1, 7) = mdtMaintWarrantyItem.Rows(intIdx).Item("TelExt")
                grdWarrantyItem(intIdx + 1, 8) = mdtMaintWarrantyItem.Rows(intIdx).Item("CustomerNumber")
                grdWarrantyItem(intIdx + 1, 9) = mdtMaintWarrantyItem.Rows(intIdx).Item("InvoiceNumber")
                ' Both date columns must hold values CDate accepts; they are shown in the current
                ' culture's short date format.
                grdWarrantyItem(intIdx + 1, 10) = CDate(mdtMaintWarrantyItem.Rows(intIdx).Item("PurchaseDate")).ToShortDateString
                grdWarrantyItem(intIdx + 1, 11) = CDate(mdtMaintWarrantyItem.Rows(intIdx).Item("WarrantyExpires")).ToShortDateString

            Next
        End With

    End Sub

    ''' <summary>
    ''' Selects the whole current row across columns 0 to 11. Enter also calls this handler directly
    ''' with Nothing arguments once the item grid is filled.
    ''' </summary>
    Private Sub grdWarrantyItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdWarrantyItem.Click
        With grdWarrantyItem
            If mbLoading Then Exit Sub
            ' Nothing to select when the grid has only its header row or the cursor sits on the
            ' header.
            If .Rows.Count <= 1 Then Exit Sub
            If .Row <= 0 Then Exit Sub
            .Select(.Row, 0, .Row, 11)
        End With
    End Sub

    ''' <summary>
    ''' The only handler that switches the selected item. Moving within the same item's row does
    ''' nothing, because the hidden ID in column 0 still equals mWarrantyItemID.
    ''' </summary>
    Private Sub grdWarrantyItem_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdWarrantyItem.SelChange

        With grdWarrantyItem

            If mbLoading Then Exit Sub
            If .Rows.Count <= 1 Then Exit Sub
            If .Row <= 0 Then Exit Sub

            If mWarrantyItemID <> CInt(.Item(.Row, 0)) Then
                Cursor.Current = Cursors.WaitCursor

                ' Saving must come before LoadGridTables, which replaces the working list and
                ' would discard its Modified rows.
                Dim blnUpdated As Boolean = UpdatePrimaryTable()
                mWarrantyItemID = CInt(.Item(.Row, 0))
                ' Tables are reloaded only after a write, so the working list and its copy match
                ' the saved state; otherwise the existing tables are reused.
                If blnUpdated Then
                    LoadGridTables()
                End If
                ' Both location grids are rebuilt from the same working list, now filtered by the
                ' new mWarrantyItemID.
                SetupgrdRoomLocations()
                SetupgrdCommonLocations()
                Cursor.Current = Cursors.Arrow
            End If
        End With

    End Sub

#End Region

    ''' <summary>
    ''' Fetches the working list and the primary list, and snapshots the working list into the copy.
    ''' UpdatePrimaryTable uses that copy to tell what each row held when it was loaded.
    ''' </summary>
    Private Sub LoadGridTables()

        mdtMaintWarrantyList = Business.Maintenance.GetMaintWarrantyList(0)
        mdtMaintWarrantyListCopy = mdtMaintWarrantyList.Copy
        mdtPrimaryWarrantyList = Business.Maintenance.PrimaryWarrantyList
    End Sub

#Region "Room Grid"
    ''' <summary>
    ''' Shows one row for each working-list row with RoomID &gt; 0. The columns are: 0
    ''' MaintWarrantyListID (hidden), 1 RoomID (hidden, used by AfterEdit to find the list row), 2
    ''' room number (read-only), 3 WarrantyItemID (hidden), and 4 serial number (editable).
    ''' </summary>
    Private Sub SetupgrdRoomLocations()

        Dim dr As DataRow
        Dim intRow As Integer
        Dim intCount As Integer

        With grdRoomLocations
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns

            .Cols.Count = 5
            ' The grid is sized for every list row and then trimmed to the rooms actually found.
            ' For example, a 10-row list with 4 rooms gives 11 rows first, then 5.
            .Rows.Count = mdtMaintWarrantyList.Rows.Count + 1
            .Cols(0).Visible = False
            .Cols(1).Visible = False
            .Cols(2).Visible = True
            .Cols(2).AllowEditing = False
            ' Room takes one sixth of the grid width and serial four sixths; a width of 600 gives
            ' columns of 100 and 400.
            .Cols(2).Width = CInt(.Width / 6)
            .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(3).Visible = False
            .Cols(4).Visible = True
            .Cols(4).Width = CInt((4 * .Width) / 6)
            .Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(4).AllowEditing = True

            grdRoomLocations(0, 2) = m_sMsg_ROOM
            grdRoomLocations(0, 4) = m_sMsg_SERIAL
            intRow = 1
            intCount = 0

            For Each dr In mdtMaintWarrantyList.Rows
                ' With Option Strict Off these comparisons on Object values are late-bound. The
                ' intRow check keeps writes inside the rows allocated above.
                If dr.Item("RoomID") > 0 And intRow < .Rows.Count Then
                    ' The serial is shown only when the row has a list ID and an item, and that
                    ' item is the selected one. Any other row is shown blank with IDs of 0, as if
                    ' the room had nothing for this item.
                    If dr.Item("MaintWarrantyListID") > 0 Then
                        If dr.Item("WarrantyItemID") > 0 Then
                            If dr.Item("WarrantyItemID") = mWarrantyItemID Then
                                grdRoomLocations(intRow, 0) = CInt(dr.Item("MaintWarrantyListID"))
                                grdRoomLocations(intRow, 3) = CInt(dr.Item("WarrantyItemID"))
                                grdRoomLocations(intRow, 4) = CStr(dr.Item("SerialNumber"))
                            Else
                                grdRoomLocations(intRow, 0) = 0
                                grdRoomLocations(intRow, 3) = 0
                                grdRoomLocations(intRow, 4) = String.Empty
                            End If
                        Else
                            grdRoomLocations(intRow, 0) = 0
                            grdRoomLocations(intRow, 3) = 0
                            grdRoomLocations(intRow, 4) = String.Empty
                        End If
                    Else
                        grdRoomLocations(intRow, 0) = 0
                        grdRoomLocations(intRow, 3) = 0
                        grdRoomLocations(intRow, 4) = String.Empty
                    End If
                    ' Room ID and number are written for every room row, whatever its item.
                    grdRoomLocations(intRow, 1) = dr.Item("RoomID")
                    grdRoomLocations(intRow, 2) = dr.Item("RoomNumber")
                    intRow = intRow + 1
                    intCount = intCount + 1
                End If
            Next
            ' Drops the unused rows so only room rows remain.
            .Rows.Count = intCount + 1
        End With
    End Sub

    ''' <summary>
    ''' Finds the working-list row with the same RoomID as column 1 of the edited row. Each room row
    ''' in the grid was filled from that list, so a match exists for rows built by
    ''' SetupgrdRoomLocations.
    ''' </summary>
    Private Sub grdRoomLocations_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRoomLocations.AfterEdit
        If e.Row > 0 Then
            Dim intList As Integer = 0
            While intList < mdtMaintWarrantyList.Rows.Count
                If mdtMaintWarrantyList.Rows(intList).Item("RoomID") > 0 Then
                    If CInt(mdtMaintWarrantyList.Rows(intList).Item("RoomID")) = CInt(grdRoomLocations(e.Row, 1)) Then
                        Exit While
                    End If
                End If
                intList = intList + 1
            End While

            ' A blank serial on a row that was loaded with this item clears the row's item and
            ' serial and marks it Modified, so UpdatePrimaryTable deletes the stored row. A blank
            ' serial on an unassigned row clears Modified, so nothing is saved.
            If Trim(grdRoomLocations(e.Row, 4)) = String.Empty Then 'serial number is empty 
                If CInt(grdRoomLocations(e.Row, 3)) > 0 Then ' so is warrantyitemID , user deleting item
                    grdRoomLocations(e.Row, 3) = 0
                    mdtMaintWarrantyList.Rows(intList).Item("SerialNumber") = String.Empty
                    mdtMaintWarrantyList.Rows(intList).Item("WarrantyItemID") = 0
                    mdtMaintWarrantyList.Rows(intList).Item("Modified") = 1
                Else
                    mdtMaintWarrantyList.Rows(intList).Item("Modified") = 0
                End If
                Exit Sub
            End If

            ' Each branch below leaves the list row holding mWarrantyItemID and the trimmed
            ' serial. This also reassigns a room that was shown blank because it held another
            ' item.
            If grdRoomLocations(e.Row, 3) > 0 Then
                If mdtMaintWarrantyList.Rows(intList).Item("WarrantyItemID") = mWarrantyItemID Then
                    mdtMaintWarrantyList.Rows(intList).Item("SerialNumber") = Trim(grdRoomLocations(e.Row, 4))
                Else
                    mdtMaintWarrantyList.Rows(intList).Item("WarrantyItemID") = mWarrantyItemID
                    mdtMaintWarrantyList.Rows(intList).Item("SerialNumber") = Trim(grdRoomLocations(e.Row, 4))
                End If
            Else
                mdtMaintWarrantyList.Rows(intList).Item("WarrantyItemID") = mWarrantyItemID
                mdtMaintWarrantyList.Rows(intList).Item("SerialNumber") = Trim(grdRoomLocations(e.Row, 4))
            End If
            ' Flags the row for the next UpdatePrimaryTable call.
            mdtMaintWarrantyList.Rows(intList).Item("Modified") = 1
        End If
    End Sub
#End Region

#Region "CommonArea Grid"
    ''' <summary>
    ''' Built the same way as the room grid, but filtered and keyed on CommonAreaCodeID, with the
    ''' two visible columns each half the grid width; a width of 500 gives 250 and 250.
    ''' </summary>
    Private Sub SetupgrdCommonLocations()
        Dim dr As DataRow
        Dim intRow As Integer
        Dim intCount As Integer

        With grdCommonLocations
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns

            .Cols.Count = 5
            ' Sized for the full list and trimmed to the common-area rows found once the loop
            ' ends.
            .Rows.Count = mdtMaintWarrantyList.Rows.Count + 1
            .Cols(0).Visible = False
            .Cols(1).Visible = False
            .Cols(2).Visible = True
            .Cols(2).AllowEditing = False
            .Cols(2).Width = CInt(.Width / 2)
            .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(3).Visible = False
            .Cols(4).Visible = True
            .Cols(4).Width = CInt(.Width / 2)
            .Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(4).AllowEditing = True

            grdCommonLocations(0, 2) = m_sMsg_0x9bc401a8_COMMON_AREA
            grdCommonLocations(0, 4) = m_sMsg_SERIAL
            intRow = 1
            intCount = 0

            For Each dr In mdtMaintWarrantyList.Rows
                ' Only rows with a positive CommonAreaCodeID are listed; the intRow check keeps
                ' writes within the allocated rows.
                If dr.Item("CommonAreaCodeID") > 0 And intRow < .Rows.Count Then
                    ' Same rule as the room grid: the serial is shown only for rows with a list ID
                    ' and an item equal to the selected one, and others appear unassigned.
                    If dr.Item("MaintWarrantyListID") > 0 Then
                        If dr.Item("WarrantyItemID") > 0 Then
                            If dr.Item("WarrantyItemID") = mWarrantyItemID Then
                                grdCommonLocations(intRow, 0) = CInt(dr.Item("MaintWarrantyListID"))
                                grdCommonLocations(intRow, 3) = CInt(dr.Item("WarrantyItemID"))
                                grdCommonLocations(intRow, 4) = CStr(dr.Item("SerialNumber"))
                            Else
                                grdCommonLocations(intRow, 0) = 0
                                grdCommonLocations(intRow, 3) = 0
                                grdCommonLocations(intRow, 4) = String.Empty
                            End If
                        Else
                            grdCommonLocations(intRow, 0) = 0
                            grdCommonLocations(intRow, 3) = 0
                            grdCommonLocations(intRow, 4) = String.Empty
                        End If
                    Else
                        grdCommonLocations(intRow, 0) = 0
                        grdCommonLocations(intRow, 3) = 0
                        grdCommonLocations(intRow, 4) = String.Empty
                    End If
                    ' Area ID and code are written for every listed row, whatever its item.
                    grdCommonLocations(intRow, 1) = dr.Item("CommonAreaCodeID")
                    grdCommonLocations(intRow, 2) = dr.Item("CommonAreaCode")
                    intRow = intRow + 1
                    intCount = intCount + 1
                End If
            Next
            ' Removes the unused rows allocated above.
            .Rows.Count = intCount + 1
        End With
    End Sub

    ''' <summary>
    ''' Finds the working-list row by the CommonAreaCodeID held in hidden column 1 of the edited
    ''' row, then updates it the same way the room handler does.
    ''' </summary>
    Private Sub grdCommonLocations_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdCommonLocations.AfterEdit
        If e.Row > 0 Then
            Dim intList As Integer = 0
            While intList < mdtMaintWarrantyList.Rows.Count
                If mdtMaintWarrantyList.Rows(intList).Item("CommonAreaCodeID") > 0 Then
                    If CInt(mdtMaintWarrantyList.Rows(intList).Item("CommonAreaCodeID")) = CInt(grdCommonLocations(e.Row, 1)) Then
                        Exit While
                    End If
                End If
                intList = intList + 1
            End While

            ' On a row loaded with this item, a blank serial clears the item and flags the row for
            ' deletion; on an unassigned row, it only clears the Modified flag.
            If Trim(grdCommonLocations(e.Row, 4)) = String.Empty Then 'serial number is empty 
                If CInt(grdCommonLocations(e.Row, 3)) > 0 Then ' so is warrantyitemID , user deleting item
                    grdCommonLocations(e.Row, 3) = 0
                    mdtMaintWarrantyList.Rows(intList).Item("SerialNumber") = 0
                    mdtMaintWarrantyList.Rows(intList).Item("WarrantyItemID") = 0
                    mdtMaintWarrantyList.Rows(intList).Item("Modified") = 1
                Else
                    mdtMaintWarrantyList.Rows(intList).Item("Modified") = 0
                End If
                Exit Sub
            End If

            ' Column 1 is positive for every row SetupgrdCommonLocations lists. Every branch ends
            ' with the list row holding mWarrantyItemID and the trimmed serial.
            If CInt(grdCommonLocations(e.Row, 1)) > 0 Then
                If mdtMaintWarrantyList.Rows(intList).Item("WarrantyItemID") > 0 Then
                    If mdtMaintWarrantyList.Rows(intList).Item("WarrantyItemID") = mWarrantyItemID Then
                        mdtMaintWarrantyList.Rows(intList).Item("SerialNumber") = Trim(grdCommonLocations(e.Row, 4))
                    Else
                        mdtMaintWarrantyList.Rows(intList).Item("WarrantyItemID") = mWarrantyItemID
                        mdtMaintWarrantyList.Rows(intList).Item("SerialNumber") = Trim(grdCommonLocations(e.Row, 4))
                    End If
                Else
                    mdtMaintWarrantyList.Rows(intList).Item("WarrantyItemID") = mWarrantyItemID
                    mdtMaintWarrantyList.Rows(intList).Item("SerialNumber") = Trim(grdCommonLocations(e.Row, 4))
                End If
            Else
                mdtMaintWarrantyList.Rows(intList).Item("WarrantyItemID") = mWarrantyItemID
                mdtMaintWarrantyList.Rows(intList).Item("SerialNumber") = Trim(grdCommonLocations(e.Row, 4))
            End If
            ' Queues the row for UpdatePrimaryTable.
            mdtMaintWarrantyList.Rows(intList).Item("Modified") = 1
        End If
    End Sub

#End Region

#Region "Update Primary Table"

    ''' <summary>
    ''' Walks the working list and, for each row with Modified = 1, compares its WarrantyItemID with
    ''' the copy's at the same index. Copy had an item and now none: delete the matching primary
    ''' row. Copy had none and now one: add a primary row. Both have one: edit the matching primary
    ''' row. Adds and deletes are written at once; edits wait for the single write at the end.
    ''' Returns True when any change was made or written.
    ''' </summary>
    Private Function UpdatePrimaryTable() As Boolean

        Dim drNew As DataRow
        Dim intListIdx As Integer = 0
        Dim intPrimaryIdx As Integer = 0
        Dim blnUpdate As Boolean

        While intListIdx < mdtMaintWarrantyList.Rows.Count
            ' Rows with Modified = 0, including serials that were cleared before ever being saved,
            ' are skipped.
            If mdtMaintWarrantyList.Rows(intListIdx).Item("Modified") = 1 Then
                If Not mdtMaintWarrantyList.Rows(intListIdx).Item("WarrantyItemID") > 0 Then
                    ' No item before and none now, so there is nothing to store.
                    If Not mdtMaintWarrantyListCopy.Rows(intListIdx).Item("WarrantyItemID") > 0 Then
                        'do nothing
                    Else
                        ' Searches the primary list for the row with the same MaintWarrantyListID
                        ' in order to delete it.
                        intPrimaryIdx = 0
                        While intPrimaryIdx < mdtPrimaryWarrantyList.Rows.Count
                            If Not (mdtMaintWarrantyList.Rows(intListIdx).RowState = DataRowState.Deleted) Then
                                If mdtPrimaryWarrantyList.Rows(intPrimaryIdx).Item("MaintWarrantyListID") = mdtMaintWarrantyList.Rows(intListIdx).Item("MaintWarrantyListID") Then
                                    mdtPrimaryWarrantyList.Rows(intPrimaryIdx).Delete()
                                    ' The delete is committed at once and the primary list fetched
                                    ' again, so later searches run against the saved table.
                                    Business.Maintenance.UpdateDataTable(mdtPrimaryWarrantyList.GetChanges())
                                    mdtPrimaryWarrantyList = Business.Maintenance.PrimaryWarrantyList
                                    ' Resets the working row to unassigned and clears its flag so
                                    ' it isn't handled again.
                                    mdtMaintWarrantyList.Rows(intListIdx).Item("MaintWarrantyListID") = 0
                                    mdtMaintWarrantyList.Rows(intListIdx).Item("WarrantyItemID") = 0
                                    mdtMaintWarrantyList.Rows(intListIdx).Item("Modified") = 0
                                    mdtMaintWarrantyList.Rows(intListIdx).Item("SerialNumber") = String.Empty
                                    blnUpdate = True
                                    ' Ends the inner search; the increment below takes the index
                                    ' past Count.
                                    intPrimaryIdx = mdtPrimaryWarrantyList.Rows.Count
                                End If
                            End If
                            intPrimaryIdx = intPrimaryIdx + 1
                        End While
                    End If
                Else
                    If Not mdtMaintWarrantyListCopy.Rows(intListIdx).Item("WarrantyItemID") > 0 Then
                        ' A new primary row is created only for a row tied to a room or a common
                        ' area.
                        If Not mdtMaintWarrantyListCopy.Rows(intListIdx).Item("WarrantyItemID") > 0 AndAlso
                                (mdtMaintWarrantyList.Rows(intListIdx).Item("RoomID") > 0 Or mdtMaintWarrantyListCopy.Rows(intListIdx).Item("CommonAreaCodeID") > 0) Then
                            ' IDs that aren't positive are stored as DBNull. For example, room 12,
                            ' common area 0 and item 5 give RoomID 12, CommonAreaCodeID DBNull and
                            ' WarrantyItemID 5.
                            drNew = mdtPrimaryWarrantyList.NewRow
                            If mdtMaintWarrantyList.Rows(intListIdx).Item("RoomID") > 0 Then
                                drNew.Item("RoomID") = mdtMaintWarrantyList.Rows(intListIdx).Item("RoomID")
                            Else
                                drNew.Item("RoomID") = DBNull.Value
                            End If

                            If mdtMaintWarrantyList.Rows(intListIdx).Item("CommonAreaCodeID") > 0 Then
                                drNew.Item("CommonAreaCodeID") = mdtMaintWarrantyList.Rows(intListIdx).Item("CommonAreaCodeID")
                            Else
                                drNew.Item("CommonAreaCodeID") = DBNull.Value
                            End If

                            If mdtMaintWarrantyList.Rows(intListIdx).Item("WarrantyItemID") > 0 Then
                                drNew.Item("WarrantyItemID") = mdtMaintWarrantyList.Rows(intListIdx).Item("WarrantyItemID")
                            Else
                                drNew.Item("WarrantyItemID") = DBNull.Value
                            End If

                            drNew.Item("SerialNumber") = mdtMaintWarrantyList.Rows(intListIdx).Item("SerialNumber")

                            mdtPrimaryWarrantyList.Rows.Add(drNew)
                            ' Writes the added row and fetches the list again so GetWarrantyItemID
                            ' can search it for the new row's MaintWarrantyListID.
                            Business.Maintenance.UpdateDataTable(mdtPrimaryWarrantyList.GetChanges())
                            mdtPrimaryWarrantyList = Business.Maintenance.PrimaryWarrantyList
                            Dim intID As Integer = GetWarrantyItemID(CInt(mdtMaintWarrantyList.Rows(intListIdx).Item("WarrantyItemID")), CInt(mdtMaintWarrantyList.Rows(intListIdx).Item("RoomID")), CInt(mdtMaintWarrantyList.Rows(intListIdx).Item("CommonAreaCodeID")))
                            ' Storing the new ID lets a later delete or update in this session
                            ' find the primary row by MaintWarrantyListID.
                            mdtMaintWarrantyList.Rows(intListIdx).Item("MaintWarrantyListID") = intID
                            mdtMaintWarrantyList.Rows(intListIdx).Item("Modified") = 0
                            blnUpdate = True
                        End If
                    Else 'now it's updating, before it was add/update
                        ' The row already had an item: find its primary row by
                        ' MaintWarrantyListID, skipping deleted rows and IDs that aren't positive,
                        ' and copy the location, item and serial into it.
                        intPrimaryIdx = 0
                        While intPrimaryIdx < mdtPrimaryWarrantyList.Rows.Count
                            If mdtPrimaryWarrantyList.Rows(intPrimaryIdx).RowState <> DataRowState.Deleted Then
                                If (mdtPrimaryWarrantyList.Rows(intPrimaryIdx).Item("MaintWarrantyListID") > 0) Then
                                    If mdtPrimaryWarrantyList.Rows(intPrimaryIdx).Item("MaintWarrantyListID") = mdtMaintWarrantyList.Rows(intListIdx).Item("MaintWarrantyListID") Then
                                        If Not (mdtMaintWarrantyList.Rows(intListIdx).Item("RoomID") > 0) Then
                                            mdtPrimaryWarrantyList.Rows(intPrimaryIdx).Item("RoomID") = DBNull.Value
                                        Else
                                            mdtPrimaryWarrantyList.Rows(intPrimaryIdx).Item("RoomID") = mdtMaintWarrantyList.Rows(intListIdx).Item("RoomID")
                                        End If
                                        If Not (mdtMaintWarrantyList.Rows(intListIdx).Item("CommonAreaCodeID") > 0) Then
                                            mdtPrimaryWarrantyList.Rows(intPrimaryIdx).Item("CommonAreaCodeID") = DBNull.Value
                                        Else
                                            mdtPrimaryWarrantyList.Rows(intPrimaryIdx).Item("CommonAreaCodeID") = CInt(mdtMaintWarrantyList.Rows(intListIdx).Item("CommonAreaCodeID"))
                                        End If

                                        If mdtMaintWarrantyList.Rows(intListIdx).Item("WarrantyItemID") > 0 Then
                                            mdtPrimaryWarrantyList.Rows(intPrimaryIdx).Item("WarrantyItemID") = CInt(mdtMaintWarrantyList.Rows(intListIdx).Item("WarrantyItemID"))
                                        Else
                                            mdtPrimaryWarrantyList.Rows(intPrimaryIdx).Item("WarrantyItemID") = DBNull.Value
                                        End If


                                        ' Edited in place only; the change stays pending until the
                                        ' GetChanges write after the loop.
                                        mdtPrimaryWarrantyList.Rows(intPrimaryIdx).Item("SerialNumber") = CStr(mdtMaintWarrantyList.Rows(intListIdx).Item("SerialNumber"))
                                        mdtMaintWarrantyList.Rows(intListIdx).Item("Modified") = 0
                                        blnUpdate = True
                                        ' Stops the search after the first match.
                                        intPrimaryIdx = mdtPrimaryWarrantyList.Rows.Count
                                    End If
                                End If
                            End If
                            intPrimaryIdx = intPrimaryIdx + 1
                        End While
                    End If
                End If
            End If
            intListIdx = intListIdx + 1
        End While

        'this has to be done after commit, seems new rows added do note have valid id until commit is done.

        If mdtPrimaryWarrantyList.GetChanges IsNot Nothing Then
            ' Any pending change, such as an in-place edit from the loop, counts as an update and
            ' is written in one call.
            blnUpdate = True
            Business.Maintenance.UpdateDataTable(mdtPrimaryWarrantyList.GetChanges())
        End If
        Return blnUpdate
    End Function

    ''' <summary>
    ''' Returns the MaintWarrantyListID of the first primary row with the given item and room. When
    ''' pRoomID isn't positive, it matches on item and common area instead; it returns 0 when
    ''' nothing matches.
    ''' </summary>
    Private Function GetWarrantyItemID(ByVal pItemID As Integer, ByVal pRoomID As Integer, ByVal pCommonAreaID As Integer) As Integer

        Dim intIdx As Integer
        Dim intID As Integer

        While intIdx < mdtPrimaryWarrantyList.Rows.Count
            ' Room takes priority, so pCommonAreaID is ignored whenever pRoomID is positive.
            If pRoomID > 0 Then
                If Not mdtPrimaryWarrantyList.Rows(intIdx).Item("RoomID") Is DBNull.Value Then
                    If pRoomID = CInt(mdtPrimaryWarrantyList.Rows(intIdx).Item("RoomID")) Then
                        If pItemID = CInt(mdtPrimaryWarrantyList.Rows(intIdx).Item("WarrantyItemID")) Then
                            intID = CInt(mdtPrimaryWarrantyList.Rows(intIdx).Item("MaintWarrantyListID"))
                            ' Ends the loop at the first match.
                            intIdx = mdtPrimaryWarrantyList.Rows.Count
                        End If
                    End If
                End If
            ElseIf pCommonAreaID > 0 Then
                If Not mdtPrimaryWarrantyList.Rows(intIdx).Item("CommonAreaCodeID") Is DBNull.Value Then
                    If pCommonAreaID = CInt(mdtPrimaryWarrantyList.Rows(intIdx).Item("CommonAreaCodeID")) Then
                        If pItemID = CInt(mdtPrimaryWarrantyList.Rows(intIdx).Item("WarrantyItemID")) Then
                            intID = CInt(mdtPrimaryWarrantyList.Rows(intIdx).Item("MaintWarrantyListID"))
                            intIdx = mdtPrimaryWarrantyList.Rows.Count
                        End If
                    End If
                End If
            End If
            intIdx = intIdx + 1
        End While
        ' Still 0 when no row matched.
        Return intID

    End Function

#End Region

    ''' <summary>
    ''' Saves pending edits, then empties all four tables. Enter reloads them, so the form relies on
    ''' Enter running before the grids are used again.
    ''' </summary>
    Private Sub frmManWarran_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        UpdatePrimaryTable()
        mdtMaintWarrantyItem.Clear()
        mdtMaintWarrantyList.Clear()
        mdtMaintWarrantyListCopy.Clear()
        mdtPrimaryWarrantyList.Clear()
    End Sub

    Private Sub frmManWarran_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Tells the parent maintenance form to react to this form becoming active. The CType cast
        ' throws if the parent is another form type.
        CType(Me.ParentForm, frmMaintenance).ReactivateWarranty()
    End Sub

    ''' <summary>
    ''' Loads the tables before the item grid, so the list and copy exist before any selection
    ''' triggers UpdatePrimaryTable.
    ''' </summary>
    Private Sub frmManWarran_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        mbLoading = True
        Cursor.Current = Cursors.WaitCursor
        LoadGridTables()
        SetupgrdWarrantyItem()
        ' The flag must be cleared before the Click handler is called, because that handler
        ' returns at once while it is set.
        mbLoading = False
        ' With no items there is no row to select, so the location grids are left as they were.
        If mdtMaintWarrantyItem.Rows.Count > 0 Then
            Call Me.grdWarrantyItem_Click(Nothing, Nothing)
        End If
        Cursor.Current = Cursors.Arrow
    End Sub

#Region "Translation Properties"
    ''' <summary>
    ''' Header captions written into row 0 of the three grids; they are read each time a grid is
    ''' rebuilt.
    ''' </summary>
    Public m_sMsg_ROOM As String = "ROOM"
    Public m_sMsg_SERIAL As String = "SERIAL NUMBER"
    Public m_sMsg_0x9bc401a8_COMMON_AREA As String = "COMMON AREA"
    Public m_sMsg_0x0004c01d_ITEM As String = "ITEM"
    Public m_sMsg_0x47b845b9_COMPANY As String = "COMPANY"
    Public m_sMsg_0xb2bd776e_INVOICE_ As String = "INVOICE #"
    Public m_sMsg_0x067c4741_PURCHASED As String = "PURCHASED"
    Public m_sMsg_0x34765b1c_WARRANTY As String = "WARRANTY"
#End Region
End Class
