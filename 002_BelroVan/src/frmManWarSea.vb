' Searches maintenance warranty items attached either to rooms or to common areas, and shows both
' result sets in one grid. Loading the form fills the three combo boxes, selects the first room
' and area entries and runs a refresh. A refresh reloads both source tables, builds a row filter
' for each from the combo and serial-number inputs, wraps each table in a filtered DataView and
' rebuilds the grid from those two views. Double-clicking a grid row sends the item ID from the
' hidden first column to listeners, then hands control back to the parent form. Option Compare
' Text makes the string comparisons against the All and Exclude labels case-insensitive.
Option Compare Text
Public Class frmManWarSea

    Public Event CloseMDIChild(ByVal sender As Object, ByVal e As EventArgs)
    Public Event SelectSearchID(ByVal sender As Object, ByVal e As SelectSearchIDEventArgs)
    ''' <summary>
    ''' These label strings serve two purposes: they supply the grid header text, and they are
    ''' compared against combo text to detect the All and Exclude entries. Changing one therefore
    ''' affects both the display and the filter logic.
    ''' </summary>
    Public m_sMsg_COMPANY As String = "COMPANY"
    Public m_sMsg_INVOICE As String = "INVOICE #"
    Public m_sMsg_PURCHASED As String = "PURCHASED"
    Public m_sMsg_ROOMAREA As String = "ROOM/ AREA"
    Public m_sMsg_SERIAL As String = "SERIAL #"
    Public m_sMsg_WARRANTYEXPIRES As String = "WARRANTY EXPIRES"
    Public m_sMsg_WARRANTYITEM As String = "WARRANTY ITEM"
    Public m_sMsg_All As String = "All"
    Public m_sMsg_Exclude As String = "Exclude"
    ''' <summary>
    ''' Both tables are replaced on every refresh, so they always hold the full unfiltered lists.
    ''' </summary>
    Private mdtManWarSeaRoom As New DataTable
    Private mdtManWarSeaArea As New DataTable
    ''' <summary>
    ''' These views hold the filtered rows and are the only data source the grid setup reads.
    ''' </summary>
    Private mMaintWarrantyListRoomsView As New DataView
    Private mMaintWarrantyListAreasView As New DataView
    ''' <summary>
    ''' These lists are the combo data sources, with the All and Exclude entries placed in front of
    ''' the database entries.
    ''' </summary>
    Private marrRooms As ArrayList
    Private marrCommonAreas As ArrayList
    Private marrWarrantyItems As ArrayList
    Private mWarrantyItemID As Integer
    Private mRoomID As Integer
    Private mCommonAreaID As Integer
    ''' <summary>
    ''' Holds "WHERE " followed by the area filter expression from the last refresh, or an empty
    ''' string when there is no area filter. The print button passes it to the report.
    ''' </summary>
    Private m_sFilter As String

    ''' <summary>
    ''' This overridable hook raises CloseMDIChild. The double-click handler raises that event
    ''' directly instead of going through this method.
    ''' </summary>
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As EventArgs)
        RaiseEvent CloseMDIChild(Me, e)
    End Sub

    Protected Overridable Sub SelectSearchRaiseEvent(ByVal e As SelectSearchIDEventArgs)
        RaiseEvent SelectSearchID(Me, e)
    End Sub

    Public Sub New()
        InitializeComponent()
        Business.Globals.Translate.TranslateForm(Me)
    End Sub

    Private Sub frmManWarSea_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' The combo lists must be bound before SelectedIndex is set, or index 0 would be out of
        ' range on an empty list.
        SetupcboBoxes()
        ' Set Room and Common Area to EXCLUDE for speedier refresh
        ' SelectedIndex 0 because the list is altered to put EXCLUDE first, then ALL, at beginning of the list 
        cboRooms.SelectedIndex = 0
        cboCommonAreas.SelectedIndex = 0
        'Refresh grid when form opens.
        pbRefresh_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Row 0 is the header, then come all room rows, then all area rows. For example, 3 room rows
    ''' and 2 area rows give rows 1 to 3 for rooms, rows 4 to 5 for areas, and a total of 6 rows.
    ''' Column 0 is hidden and carries the WarrantyItemID that the double-click handler reads back.
    ''' </summary>
    Private Sub SetupgrdWarrantyItemSearch()
        Dim lRow As Integer
        Dim nRowCounter As Integer = 1
        With grdWarrantyItemSearch
            ' The row count is sized up front so every indexed assignment below stays within
            ' range.
            .Rows.Count = (mMaintWarrantyListRoomsView.Count) + (mMaintWarrantyListAreasView.Count) + 1
            .Cols.Count = 8
            .Cols(0).Visible = False
            .Cols(1).Width = 125 ' Room/AREA
            .Cols(2).Width = 125 'Invoice #
            .Cols(3).Width = 125 ' Company 
            .Cols(4).Width = 160 ' Warranty Item
            .Cols(5).Width = 125 ' Serial #
            .Cols(6).Width = 115 '' Purchase Date
            .Cols(7).Width = 115 ' Warranty Expire
            grdWarrantyItemSearch(0, 1) = m_sMsg_ROOMAREA
            grdWarrantyItemSearch(0, 2) = m_sMsg_INVOICE
            grdWarrantyItemSearch(0, 3) = m_sMsg_COMPANY
            grdWarrantyItemSearch(0, 4) = m_sMsg_WARRANTYITEM
            grdWarrantyItemSearch(0, 5) = m_sMsg_SERIAL
            grdWarrantyItemSearch(0, 6) = m_sMsg_PURCHASED
            grdWarrantyItemSearch(0, 7) = m_sMsg_WARRANTYEXPIRES

            .Rows(0).Height = 30
            .Cols(7).AllowEditing = False
            .Cols(1).AllowEditing = False
            .Cols(2).AllowEditing = False
            .Cols(3).AllowEditing = False
            .Cols(4).AllowEditing = False
            .Cols(5).AllowEditing = False
            .Cols(6).AllowEditing = False
            'Populate Grid for rooms
            For lRow = 0 To mMaintWarrantyListRoomsView.Count - 1
                grdWarrantyItemSearch(nRowCounter, 0) = mMaintWarrantyListRoomsView(lRow)("WarrantyItemID")
                grdWarrantyItemSearch(nRowCounter, 1) = mMaintWarrantyListRoomsView(lRow)("RoomNumber")
                grdWarrantyItemSearch(nRowCounter, 2) = mMaintWarrantyListRoomsView(lRow)("InvoiceNumber")
                grdWarrantyItemSearch(nRowCounter, 3) = mMaintWarrantyListRoomsView(lRow)("CompanyName")
                grdWarrantyItemSearch(nRowCounter, 4) = mMaintWarrantyListRoomsView(lRow)("Description")
                grdWarrantyItemSearch(nRowCounter, 5) = mMaintWarrantyListRoomsView(lRow)("SerialNumber")
                ' CDate needs a non-null value here, so a DBNull purchase or expiry date raises an
                ' exception and stops the grid fill.
                grdWarrantyItemSearch(nRowCounter, 6) = CDate(mMaintWarrantyListRoomsView(lRow)("PurchaseDate")).ToShortDateString
                grdWarrantyItemSearch(nRowCounter, 7) = CDate(mMaintWarrantyListRoomsView(lRow)("WarrantyExpires")).ToShortDateString
                nRowCounter = nRowCounter + 1
            Next lRow

            'Populate Grid for areas
            For lRow = 0 To mMaintWarrantyListAreasView.Count - 1
                grdWarrantyItemSearch(nRowCounter, 0) = mMaintWarrantyListAreasView(lRow)("WarrantyItemID")
                ' Area rows reuse column 1, which makes that column show either a room number or
                ' an area name.
                grdWarrantyItemSearch(nRowCounter, 1) = mMaintWarrantyListAreasView(lRow)("Area")
                grdWarrantyItemSearch(nRowCounter, 2) = mMaintWarrantyListAreasView(lRow)("InvoiceNumber")
                grdWarrantyItemSearch(nRowCounter, 3) = mMaintWarrantyListAreasView(lRow)("CompanyName")
                grdWarrantyItemSearch(nRowCounter, 4) = mMaintWarrantyListAreasView(lRow)("Description")
                grdWarrantyItemSearch(nRowCounter, 5) = mMaintWarrantyListAreasView(lRow)("SerialNumber")
                grdWarrantyItemSearch(nRowCounter, 6) = CDate(mMaintWarrantyListAreasView(lRow)("PurchaseDate")).ToShortDateString
                grdWarrantyItemSearch(nRowCounter, 7) = CDate(mMaintWarrantyListAreasView(lRow)("WarrantyExpires")).ToShortDateString
                nRowCounter = nRowCounter + 1
            Next lRow
            ' nRowCounter ends at one past the last filled row, which equals the count set above.
            .Rows.Count = nRowCounter
            .Styles.EmptyArea.BackColor = Business.Utility.GridBkgrColor
            ' Only the header row's cells get the header colours and centred, wrapped text.
            With grdWarrantyItemSearch.GetCellRange(0, 0, 0, 7)
                .StyleNew.BackColor = Business.Utility.GridHeaderBkgrColor
                .StyleNew.ForeColor = Business.Utility.GridHeaderTextColor
                .StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .StyleNew.WordWrap = True
            End With
            ' ROOM
            .Cols(1).StyleNew.BackColor = Business.Utility.GridFrozenColColor
            .Cols(1).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
            .Cols(1).StyleNew.WordWrap = True
            'INVOICE
            .Cols(2).StyleNew.BackColor = Business.Utility.GridFrozenColColor
            .Cols(2).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
            .Cols(2).StyleNew.WordWrap = True
            'COMPANY
            .Cols(3).StyleNew.BackColor = Business.Utility.GridFrozenColColor
            .Cols(3).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
            .Cols(3).StyleNew.WordWrap = True
            'WARRANTY ITEM
            .Cols(4).StyleNew.BackColor = Business.Utility.GridFrozenColColor
            .Cols(4).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
            .Cols(4).StyleNew.WordWrap = True
            'SERIAL
            .Cols(5).StyleNew.BackColor = Business.Utility.GridFrozenColColor
            .Cols(5).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
            .Cols(5).StyleNew.WordWrap = True
            'PURCHASED
            .Cols(6).StyleNew.BackColor = Business.Utility.GridFrozenColColor
            .Cols(6).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
            .Cols(6).StyleNew.WordWrap = True
            'WARRANTY EXPIRES
            .Cols(7).StyleNew.BackColor = Business.Utility.GridFrozenColColor
            .Cols(7).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
            .Cols(7).StyleNew.WordWrap = True

        End With

    End Sub

    ''' <summary>
    ''' The three nested checks require at least one data row, a current row below the header, and a
    ''' non-null ID in that row. Only when all three pass does anything get raised.
    ''' </summary>
    Private Sub grdWarrantyItemSearch_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles grdWarrantyItemSearch.DoubleClick
        Dim SearchItem As SelectSearchIDEventArgs = New SelectSearchIDEventArgs()

        If grdWarrantyItemSearch.Rows.Count > 1 Then
            If grdWarrantyItemSearch.Row > 0 Then
                If grdWarrantyItemSearch.GetData(grdWarrantyItemSearch.Row, 0) IsNot Nothing Then
                    SearchItem.WarrantyItemID = CInt(grdWarrantyItemSearch.GetData(grdWarrantyItemSearch.Row, 0))
                    ' SelectSearchID is raised before the close event so listeners receive the ID
                    ' while this form still exists. The parent must be a frmMaintenance, otherwise
                    ' the CType cast throws.
                    SelectSearchRaiseEvent(SearchItem)
                    RaiseEvent CloseMDIChild(Me, e)
                    CType(Me.ParentForm, frmMaintenance).ReactivateWarranty()
                    Me.SendToBack()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each Insert at index 0 pushes earlier entries down. As a result, Exclude ends up at index 0,
    ''' All at index 1, and the database entries follow. The warranty item list gets only All, at
    ''' index 0.
    ''' </summary>
    Private Sub SetupcboBoxes()
        marrRooms = Business.Utility.BuildComboArray("Room", "RoomNumber", "RoomID", "", "", "", "", True)
        marrRooms.Insert(0, New Business.ComboArray(m_sMsg_All))
        marrRooms.Insert(0, New Business.ComboArray(m_sMsg_Exclude))
        cboRooms.DataSource = marrRooms
        cboRooms.DisplayMember = "Description"
        cboRooms.ValueMember = "ID"
        AddHandler cboRooms.KeyDown, AddressOf Business.Utility.ComboKeyDown

        marrCommonAreas = Business.Utility.BuildComboArray("MaintCommonArea", "Description", "CommonAreaCodeID", "", "", "", "", True)
        marrCommonAreas.Insert(0, New Business.ComboArray(m_sMsg_All))
        marrCommonAreas.Insert(0, New Business.ComboArray(m_sMsg_Exclude))
        cboCommonAreas.DataSource = marrCommonAreas
        cboCommonAreas.DisplayMember = "Description"
        cboCommonAreas.ValueMember = "ID"
        AddHandler cboCommonAreas.KeyDown, AddressOf Business.Utility.ComboKeyDown

        marrWarrantyItems = Business.Utility.BuildComboArray("MaintWarrantyItem", "Description", "WarrantyItemID", "", "", "", "", True)
        marrWarrantyItems.Insert(0, New Business.ComboArray(m_sMsg_All))
        cboWarrantyItems.DataSource = marrWarrantyItems
        cboWarrantyItems.DisplayMember = "Description"
        cboWarrantyItems.ValueMember = "ID"
        AddHandler cboWarrantyItems.KeyDown, AddressOf Business.Utility.ComboKeyDown

    End Sub

    ''' <summary>
    ''' Each filter is built by appending conditions, with sTerm acting as the joiner. sTerm starts
    ''' empty when no condition exists yet, so the expression never begins with " and ". For
    ''' example, room 101, item Fan and an empty serial give "RoomNumber = '101' and Description
    ''' LIKE '%Fan%'".
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        Dim sSQL As String = ""
        Dim sTerm As String
        Cursor.Current = Cursors.WaitCursor

        ' Get room-based and area-based warranty lists
        mdtManWarSeaRoom = Business.Maintenance.Getvw_VM_ManWarRoomSearch()
        mdtManWarSeaArea = Business.Maintenance.Getvw_VM_ManWarAreaSearch()

        '------------------------------------------------
        'ROOM
        '------------------------------------------------
        If cboRooms.Text = m_sMsg_All Then
            sSQL = ""
            sTerm = ""
        ElseIf cboRooms.Text = m_sMsg_Exclude Then
            sSQL = "RoomNumber IS NULL "
            sTerm = " and "
        Else
            ' Single quotes are doubled so the combo text stays inside the filter's quoted
            ' literal.
            sSQL = "RoomNumber = '" & Replace(cboRooms.Text, "'", "''") & "'"
            sTerm = " and "
        End If
        ' The item and serial conditions are substring matches and are applied identically to both
        ' views.
        If cboWarrantyItems.Text <> m_sMsg_All Then
            sSQL = sSQL & sTerm & "Description LIKE '%" & Replace(cboWarrantyItems.Text, "'", "''") & "%'"
            sTerm = " and "
        End If

        If txtSerialNumber.Text <> "" Then
            ' No joiner update is needed after this line because it is always the last condition
            ' appended.
            sSQL = sSQL & sTerm & "SerialNumber LIKE '%" & Replace(txtSerialNumber.Text, "'", "''") & "%'"
        End If
        ' An empty sort string leaves rows in table order, and CurrentRows excludes deleted rows.
        mMaintWarrantyListRoomsView = New DataView(mdtManWarSeaRoom, sSQL, "", DataViewRowState.CurrentRows)


        '------------------------------------------------
        'AREAS
        '------------------------------------------------
        If cboCommonAreas.Text = m_sMsg_All Then
            sSQL = ""
            sTerm = ""
        ElseIf cboCommonAreas.Text = m_sMsg_Exclude Then
            sSQL = "Area IS NULL "
            sTerm = " and "
        Else
            sSQL = "Area LIKE '%" & Replace(cboCommonAreas.Text, "'", "''") & "%'"
            sTerm = " and "
        End If
        If cboWarrantyItems.Text <> m_sMsg_All Then
            sSQL = sSQL & sTerm & "Description LIKE '%" & Replace(cboWarrantyItems.Text, "'", "''") & "%'"
            sTerm = " and "
        End If

        If txtSerialNumber.Text <> "" Then
            sSQL = sSQL & sTerm & "SerialNumber LIKE '%" & Replace(txtSerialNumber.Text, "'", "''") & "%'"
        End If

        ' Only the area expression is stored for the report. The room expression is used for the
        ' grid alone.
        If Len(Trim(sSQL)) > 0 Then
            m_sFilter = "WHERE " & sSQL
        Else
            m_sFilter = ""
        End If
        ' The grid must be rebuilt after both views are replaced, because it reads their counts to
        ' size its rows.
        mMaintWarrantyListAreasView = New DataView(mdtManWarSeaArea, sSQL, "", DataViewRowState.CurrentRows)


        SetupgrdWarrantyItemSearch()

        Cursor.Current = Cursors.Arrow
    End Sub

    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        ' Refreshing first ensures m_sFilter reflects the current control values before the report
        ' receives it.
        pbRefresh_Click(Nothing, Nothing)
        Dim rptMaintWarList As New MaintWarList
        rptMaintWarList.Filter = m_sFilter
        rptMaintWarList.PrintWarrantyList()
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        ' On hover the button shows the _B image, and on leave the _G image is restored. Both
        ' images are looked up through the translation service.
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub
    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

End Class
