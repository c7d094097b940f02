' Searches preventative maintenance jobs and lets staff record costs and completion for each one.
' A search builds two DataView filters from the room, common-area, assigned-to, maintenance-item
' and date controls, reloads the search table and the work-order table from Business.Maintenance,
' and fills one grid with room jobs and one with common-area jobs. Each grid row keeps its
' PWorkOrderID in hidden column 9, which is how cell edits, the Complete button and closing find
' the matching rows in both tables; the search table is only ever changed in memory. Pending
' work-order changes are saved before every reload and on close, and Option Compare Text makes the
' checks of combo text against the All and Exclude captions ignore case.
Option Compare Text

Public Class frmManPreSea
#Region " Constructor / Destructor "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
		InitializeComponent()

    End Sub

#End Region

#Region " Form Level Variables"

    ''' <summary>
    ''' Both events are raised only by ChildFormRaiseEvent and SelectSearchRaiseEvent below, each
    ''' passing this form as sender; a subclass can override those methods to change or extend the
    ''' raising.
    ''' </summary>
    Public Event CloseMDIChild(ByVal sender As Object, ByVal e As EventArgs)
    Public Event SelectSearchID(ByVal sender As Object, ByVal e As SelectSearchIDEventArgs)
    ''' <summary>
    ''' Header captions for both grids. The All and Exclude strings below are also the sentinel
    ''' combo items, and the refresh filters recognise them by comparing combo Text with these
    ''' fields, so a real room, area, item or employee whose text equals one of them, ignoring case,
    ''' is treated as the sentinel.
    ''' </summary>
    Public m_sMsg_MAINTENANCE_ITEM As String = "MAINTENANCE ITEM"
    Public m_sMsg_ROOM As String = "ROOM"
    Public m_sMsg_DATE_ASSIGNED As String = "DATE ASSIGNED"
    Public m_sMsg_QUANTITY As String = "QUANTITY"
    Public m_sMsg_MATERIAL_COST As String = "MATERIAL COST"
    Public m_sMsg_LABOR_COST As String = "LABOR COST"
    Public m_sMsg_MISC_COST As String = "MISC COST"
    Public m_sMsg_COMPLETE As String = "COMPLETE"
    Public m_sMsg_COMMON_AREA As String = "COMMON AREA"
    Public m_sMsg_0x000047ac_All As String = "All"
    Public m_sMsg_0x42e5b325_Exclude As String = "Exclude"
    ''' <summary>
    ''' Source table for both grid views. Edits made to it here stay in memory and are discarded
    ''' when the next refresh replaces it.
    ''' </summary>
    Private mdtPreventativeMaintSearch As New DataTable
    ''' <summary>
    ''' Work-order rows that are saved through Business.Maintenance; grid rows find their row in
    ''' this table and in the search table by PWorkOrderID.
    ''' </summary>
    Private mdtMaintPreventativeWorkOrder As New DataTable
    ''' <summary>
    ''' Filtered views over the search table, rebuilt on each refresh; grid row i shows view row i -
    ''' 1.
    ''' </summary>
    Private mRoomsView As New DataView
    Private mAreasView As New DataView
    ''' <summary>
    ''' Data sources for the four filter combos, each holding its sentinel items ahead of the lookup
    ''' rows.
    ''' </summary>
    Private marrRooms As ArrayList
    Private marrCommonAreas As ArrayList
    Private marrMaintItem As ArrayList
    Private marrAssignedTo As ArrayList
    ''' <summary>
    ''' The picture box that last opened the shared calendar Cal1; the DateSelected handler uses it
    ''' to decide which date box gets the picked date.
    ''' </summary>
    Private _lastSelectedCalendarButton As Object
#End Region

#Region " Form Events "
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As System.EventArgs)
      RaiseEvent CloseMDIChild(Me, e)
    End Sub

   Protected Overridable Sub SelectSearchRaiseEvent(ByVal e As SelectSearchIDEventArgs)
      RaiseEvent SelectSearchID(Me, e)
    End Sub

    ''' <summary>
    ''' Translation runs first, then the combos are filled, then both date boxes get the accounting
    ''' date. Because start and end are equal, the first search only shows jobs whose DateAssigned
    ''' falls on that one day.
    ''' </summary>
    Private Sub frmManPreMai_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

       Business.Globals.Translate.TranslateForm(Me)

        SetupcboBoxes()

        txtStartDate.Text = Business.Utility.AccountingTimeStamp.ToShortDateString
        txtEndDate.Text = txtStartDate.Text

       ' Runs the initial search; the handler never reads its sender or event arguments, so
       ' passing Nothing is harmless.
       pbRefresh_Click(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Saves pending work-order edits through UpdateMaintPreventativeWorkOrder before the base
    ''' close runs, without accepting them afterwards.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        If mdtMaintPreventativeWorkOrder.GetChanges IsNot Nothing Then
			Business.Maintenance.UpdateMaintPreventativeWorkOrder(mdtMaintPreventativeWorkOrder.GetChanges())
        End If

        ' Then, for each room row whose Complete box is checked, calls InsertOwnerDetail with the
        ' room number from column 1, a literal 0 and the PWorkOrderID from hidden column 9. Row 0
        ' is the header, so the loop starts at 1, and area rows are not visited.
        Dim index As Integer
        For index = 1 To grdRooms.Rows.Count - 1
            If grdRooms(index, 8) = True Then
                Business.Maintenance.InsertOwnerDetail(CStr(grdRooms(index, 1)), 0, CInt(grdRooms(index, 9)))
            End If
        Next

        MyBase.OnClosed(e)
    End Sub

    ''' <summary>
    ''' Rebuilds the room grid from mRoomsView, which refresh must set first. The grid needs at
    ''' least ten columns. Columns 2 and 9 are hidden, with 9 carrying PWorkOrderID, and columns 0,
    ''' 1, 3 and 4 are read-only, leaving the three cost columns and Complete for editing.
    ''' </summary>
    Private Sub SetupgrdRooms()
        Dim index As Integer
        grdRooms.Clear()
        ' One extra row for the header; an empty view leaves the grid with only its header row.
        grdRooms.Rows.Count = mRoomsView.Count + 1

        With grdRooms
            .Cols(0).Width = 194
            .Cols(1).Width = 82
            .Cols(2).Visible = False
            .Cols(3).Width = 110
            .Cols(4).Width = 81
            .Cols(5).Width = 110
            .Cols(6).Width = 90
            .Cols(7).Width = 90
            .Cols(8).Width = 90
            .Cols(9).Visible = False

            ' Standard currency format of the current culture for the three cost columns.
            .Cols(5).Format = "c"
            .Cols(6).Format = "c"
            .Cols(7).Format = "c"

            .Cols(0).AllowEditing = False
            .Cols(1).AllowEditing = False
            .Cols(3).AllowEditing = False
            .Cols(4).AllowEditing = False

            .Rows(0).Height = 30
        End With

		grdRooms(0, 0) = m_sMsg_MAINTENANCE_ITEM
		grdRooms(0, 1) = m_sMsg_ROOM
		grdRooms(0, 3) = m_sMsg_DATE_ASSIGNED
		grdRooms(0, 4) = m_sMsg_QUANTITY
		grdRooms(0, 5) = m_sMsg_MATERIAL_COST
		grdRooms(0, 6) = m_sMsg_LABOR_COST
		grdRooms(0, 7) = m_sMsg_MISC_COST
		grdRooms(0, 8) = m_sMsg_COMPLETE

		' Header cells get the header colours and centred wrapping; the four read-only columns
		' below get the frozen-column colour and bottom-left alignment, while the editable ones
		' keep the default style.
		grdRooms.Styles.EmptyArea.BackColor = Business.Utility.GridBkgrColor
		With grdRooms.GetCellRange(0, 0, 0, 8)
			.StyleNew.BackColor = Business.Utility.GridHeaderBkgrColor
			.StyleNew.ForeColor = Business.Utility.GridHeaderTextColor
			.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			.StyleNew.WordWrap = True
		End With

		With grdRooms.Cols(0)
			.StyleNew.BackColor = Business.Utility.GridFrozenColColor
			.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
			.StyleNew.WordWrap = True
		End With

		With grdRooms.Cols(1)
			.StyleNew.BackColor = Business.Utility.GridFrozenColColor
			.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
			.StyleNew.WordWrap = True
		End With

		With grdRooms.Cols(3)
			.StyleNew.BackColor = Business.Utility.GridFrozenColColor
			.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
			.StyleNew.WordWrap = True
		End With

		With grdRooms.Cols(4)
			.StyleNew.BackColor = Business.Utility.GridFrozenColColor
			.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
			.StyleNew.WordWrap = True
		End With

        ' DateAssigned goes through CDate and is shown as a short date in the current culture.
        For index = 1 To mRoomsView.Count
            grdRooms(index, 0) = mRoomsView(index - 1).Item("MaintenanceItem")
            grdRooms(index, 1) = mRoomsView(index - 1).Item("RoomNumber")
            grdRooms(index, 3) = CDate(mRoomsView(index - 1).Item("DateAssigned")).ToShortDateString
            grdRooms(index, 4) = mRoomsView(index - 1).Item("Quantity")
            grdRooms(index, 5) = mRoomsView(index - 1).Item("MaterialCost")
            grdRooms(index, 6) = mRoomsView(index - 1).Item("LaborCost")
            grdRooms(index, 7) = mRoomsView(index - 1).Item("MiscCost")
            ' Complete is set to 1 only when CompletedDate has a value; otherwise the cell stays
            ' as Clear left it.
            If mRoomsView(index - 1).Item("CompletedDate") IsNot DBNull.Value Then
                grdRooms(index, 8) = 1
            End If
            ' Hidden key read by both AfterEdit handlers, pbComplete_Click and OnClosed to find
            ' this row's work order.
            grdRooms(index, 9) = mRoomsView(index - 1).Item("PWorkOrderID")
        Next

    End Sub

    ''' <summary>
    ''' Copies the edited row's three costs and Complete state into every row of both tables whose
    ''' PWorkOrderID equals hidden column 9, then saves the work-order changes at once. Any edit to
    ''' a checked row, even just a cost, stamps a fresh server time and the current employee;
    ''' unchecking clears CompletedDate and leaves CompletedByID as it was.
    ''' </summary>
    Private Sub grdRooms_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRooms.AfterEdit

        Dim index As Integer

        For index = 0 To mdtMaintPreventativeWorkOrder.Rows.Count - 1
            ' Late-bound comparison of the grid cell with the column value; when no row matches,
            ' nothing in that table changes.
            If grdRooms(e.Row, 9) = mdtMaintPreventativeWorkOrder.Rows(index).Item("PWorkOrderID") Then
                mdtMaintPreventativeWorkOrder.Rows(index).Item("MaterialCost") = grdRooms(e.Row, 5)
                mdtMaintPreventativeWorkOrder.Rows(index).Item("LaborCost") = grdRooms(e.Row, 6)
                mdtMaintPreventativeWorkOrder.Rows(index).Item("MiscCost") = grdRooms(e.Row, 7)
                If grdRooms(e.Row, 8) = True Then
                    mdtMaintPreventativeWorkOrder.Rows(index).Item("CompletedDate") = Business.Utility.ServerTimeStamp
                    mdtMaintPreventativeWorkOrder.Rows(index).Item("CompletedByID") = Business.Globals.VM_EmpLogIn.EmployeeID
                Else
                    mdtMaintPreventativeWorkOrder.Rows(index).Item("CompletedDate") = DBNull.Value
                End If
            End If
        Next

        For index = 0 To mdtPreventativeMaintSearch.Rows.Count - 1
            If grdRooms(e.Row, 9) = mdtPreventativeMaintSearch.Rows(index).Item("PWorkOrderID") Then
                mdtPreventativeMaintSearch.Rows(index).Item("MaterialCost") = grdRooms(e.Row, 5)
                mdtPreventativeMaintSearch.Rows(index).Item("LaborCost") = grdRooms(e.Row, 6)
                mdtPreventativeMaintSearch.Rows(index).Item("MiscCost") = grdRooms(e.Row, 7)
                If grdRooms(e.Row, 8) = True Then
                    mdtPreventativeMaintSearch.Rows(index).Item("CompletedDate") = Business.Utility.ServerTimeStamp
                    mdtPreventativeMaintSearch.Rows(index).Item("CompletedByID") = Business.Globals.VM_EmpLogIn.EmployeeID
                Else
                    mdtPreventativeMaintSearch.Rows(index).Item("CompletedDate") = DBNull.Value
                End If
            End If
        Next

        If mdtMaintPreventativeWorkOrder.GetChanges IsNot Nothing Then
			' Saved through UpdateDataTable here, while refresh and close use
			' UpdateMaintPreventativeWorkOrder; accepting afterwards keeps the next save from
			' sending these rows again.
			Business.Maintenance.UpdateDataTable(mdtMaintPreventativeWorkOrder.GetChanges())
            mdtMaintPreventativeWorkOrder.AcceptChanges()
        End If

    End Sub

    ''' <summary>
    ''' Same layout as the room grid, except that column 1 is hidden and column 2 shows the common
    ''' area, and the cost columns get no currency format.
    ''' </summary>
    Private Sub SetupgrdAreas()
        Dim index As Integer
        grdAreas.Clear()
        grdAreas.Rows.Count = mAreasView.Count + 1

        With grdAreas
            .Cols(0).Width = 194
            .Cols(1).Visible = False
            .Cols(2).Width = 82
            .Cols(3).Width = 110
            .Cols(4).Width = 81
            .Cols(5).Width = 110
            .Cols(6).Width = 90
            .Cols(7).Width = 90
            .Cols(8).Width = 90
            .Cols(9).Visible = False

            .Cols(0).AllowEditing = False
            .Cols(2).AllowEditing = False
            .Cols(3).AllowEditing = False
            .Cols(4).AllowEditing = False

            .Rows(0).Height = 30
        End With

		grdAreas(0, 0) = m_sMsg_MAINTENANCE_ITEM
		grdAreas(0, 2) = m_sMsg_COMMON_AREA
		grdAreas(0, 3) = m_sMsg_DATE_ASSIGNED
		grdAreas(0, 4) = m_sMsg_QUANTITY
		grdAreas(0, 5) = m_sMsg_MATERIAL_COST
		grdAreas(0, 6) = m_sMsg_LABOR_COST
		grdAreas(0, 7) = m_sMsg_MISC_COST
		grdAreas(0, 8) = m_sMsg_COMPLETE

		grdAreas.Styles.EmptyArea.BackColor = Business.Utility.GridBkgrColor
		With grdAreas.GetCellRange(0, 0, 0, 8)
			.StyleNew.BackColor = Business.Utility.GridHeaderBkgrColor
			.StyleNew.ForeColor = Business.Utility.GridHeaderTextColor
			.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			.StyleNew.WordWrap = True
		End With

		With grdAreas.Cols(0)
			.StyleNew.BackColor = Business.Utility.GridFrozenColColor
			.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
			.StyleNew.WordWrap = True
		End With

		With grdAreas.Cols(2)
			.StyleNew.BackColor = Business.Utility.GridFrozenColColor
			.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
			.StyleNew.WordWrap = True
		End With

		With grdAreas.Cols(3)
			.StyleNew.BackColor = Business.Utility.GridFrozenColColor
			.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
			.StyleNew.WordWrap = True
		End With

		With grdAreas.Cols(4)
			.StyleNew.BackColor = Business.Utility.GridFrozenColColor
			.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
			.StyleNew.WordWrap = True
		End With

        ' Row i again shows view row i - 1, with PWorkOrderID in hidden column 9 and Complete set
        ' to 1 only for jobs with a CompletedDate.
        For index = 1 To mAreasView.Count
            grdAreas(index, 0) = mAreasView(index - 1).Item("MaintenanceItem")
            grdAreas(index, 2) = mAreasView(index - 1).Item("CommonArea")
            grdAreas(index, 3) = CDate(mAreasView(index - 1).Item("DateAssigned")).ToShortDateString
            grdAreas(index, 4) = mAreasView(index - 1).Item("Quantity")
            grdAreas(index, 5) = mAreasView(index - 1).Item("MaterialCost")
            grdAreas(index, 6) = mAreasView(index - 1).Item("LaborCost")
            grdAreas(index, 7) = mAreasView(index - 1).Item("MiscCost")
            If mAreasView(index - 1).Item("CompletedDate") IsNot DBNull.Value Then
                grdAreas(index, 8) = 1
            End If
            grdAreas(index, 9) = mAreasView(index - 1).Item("PWorkOrderID")
        Next

    End Sub

    ''' <summary>
    ''' Unlike the rooms handler, this does not save. The changes stay pending in the work-order
    ''' table until Complete, Refresh or close.
    ''' </summary>
    Private Sub grdAreas_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdAreas.AfterEdit

        Dim index As Integer

        ' Same copying as the room handler, matched on hidden column 9 of the area grid; a checked
        ' row is re-stamped with the current server time and employee on every edit.
        For index = 0 To mdtMaintPreventativeWorkOrder.Rows.Count - 1
            If grdAreas(e.Row, 9) = mdtMaintPreventativeWorkOrder.Rows(index).Item("PWorkOrderID") Then
                mdtMaintPreventativeWorkOrder.Rows(index).Item("MaterialCost") = grdAreas(e.Row, 5)
                mdtMaintPreventativeWorkOrder.Rows(index).Item("LaborCost") = grdAreas(e.Row, 6)
                mdtMaintPreventativeWorkOrder.Rows(index).Item("MiscCost") = grdAreas(e.Row, 7)
                If grdAreas(e.Row, 8) = True Then
                    mdtMaintPreventativeWorkOrder.Rows(index).Item("CompletedDate") = Business.Utility.ServerTimeStamp
                    mdtMaintPreventativeWorkOrder.Rows(index).Item("CompletedByID") = Business.Globals.VM_EmpLogIn.EmployeeID
                Else
                    mdtMaintPreventativeWorkOrder.Rows(index).Item("CompletedDate") = DBNull.Value
                End If
            End If
        Next

        For index = 0 To mdtPreventativeMaintSearch.Rows.Count - 1
            If grdAreas(e.Row, 9) = mdtPreventativeMaintSearch.Rows(index).Item("PWorkOrderID") Then
                mdtPreventativeMaintSearch.Rows(index).Item("MaterialCost") = grdAreas(e.Row, 5)
                mdtPreventativeMaintSearch.Rows(index).Item("LaborCost") = grdAreas(e.Row, 6)
                mdtPreventativeMaintSearch.Rows(index).Item("MiscCost") = grdAreas(e.Row, 7)
                If grdAreas(e.Row, 8) = True Then
                    mdtPreventativeMaintSearch.Rows(index).Item("CompletedDate") = Business.Utility.ServerTimeStamp
                    mdtPreventativeMaintSearch.Rows(index).Item("CompletedByID") = Business.Globals.VM_EmpLogIn.EmployeeID
                Else
                    mdtPreventativeMaintSearch.Rows(index).Item("CompletedDate") = DBNull.Value
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Fills the four filter combos from lookup tables through BuildComboArray and puts the
    ''' sentinel items in front. Each Insert goes to index 0, so the room and common-area lists read
    ''' All (ID 0), Exclude (ID -1), then the lookup rows; the item and assigned-to lists get only
    ''' All, with ID -1. The refresh filters use the displayed Text, not these IDs.
    ''' </summary>
    Private Sub SetupcboBoxes()

        marrRooms = Business.Utility.BuildComboArray("Room", "RoomNumber", "RoomID", "", "", "", "", True)
        marrRooms.Insert(0, New Business.ComboArray(m_sMsg_0x42e5b325_Exclude, -1))
        marrRooms.Insert(0, New Business.ComboArray(m_sMsg_0x000047ac_All, 0))
        With cboRoom
            .DataSource = marrRooms
            .DisplayMember = "Description"
            .ValueMember = "ID"
            ' AddHandler attaches ComboKeyDown once per call, so running this method a second time
            ' would attach the handler twice.
            AddHandler cboRoom.KeyDown, AddressOf Business.Utility.ComboKeyDown
        End With

        marrCommonAreas = Business.Utility.BuildComboArray("MaintCommonArea", "Description", "CommonAreaCodeID", "", "", "", "", True)
        marrCommonAreas.Insert(0, New Business.ComboArray(m_sMsg_0x42e5b325_Exclude, -1))
        marrCommonAreas.Insert(0, New Business.ComboArray(m_sMsg_0x000047ac_All, 0))
        With cboCommonArea
            .DataSource = marrCommonAreas
            .DisplayMember = "Description"
            .ValueMember = "ID"
            AddHandler cboCommonArea.KeyDown, AddressOf Business.Utility.ComboKeyDown
        End With

        marrMaintItem = Business.Utility.BuildComboArray("MaintPreventativeItem", "Description", "PreventativeItemID", "", "", "", "", True)
        marrMaintItem.Insert(0, New Business.ComboArray(m_sMsg_0x000047ac_All, -1))
        With cboMaintenanceItem
            .DataSource = marrMaintItem
            .DisplayMember = "Description"
            .ValueMember = "ID"
            AddHandler cboMaintenanceItem.KeyDown, AddressOf Business.Utility.ComboKeyDown
        End With

        ' Assigned-to entries display LastName, and the refresh filter matches that text against
        ' the AssignedTo column of the search table.
        marrAssignedTo = Business.Utility.BuildComboArray("SecEmployee", "LastName", "EmployeeID", "EmployeeID", "", "DeptID = 5", "", True)
        marrAssignedTo.Insert(0, New Business.ComboArray(m_sMsg_0x000047ac_All, -1))
        With cboAssignedTo
            .DataSource = marrAssignedTo
            .DisplayMember = "Description"
            .ValueMember = "ID"
            AddHandler cboAssignedTo.KeyDown, AddressOf Business.Utility.ComboKeyDown
        End With

    End Sub

    ''' <summary>
    ''' Blank is allowed and means no bound on that side of the date range; any other text must pass
    ''' IsDate or focus stays in the box.
    ''' </summary>
    Private Sub txtStartDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStartDate.Validating

        If Not (IsDate(txtStartDate.Text) Or txtStartDate.Text = "") Then
            e.Cancel = True
        End If

    End Sub

    Private Sub txtEndDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEndDate.Validating

        If Not (IsDate(txtEndDate.Text) Or txtEndDate.Text = "") Then
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Builds one DataView filter for the room grid and one for the area grid from the same
    ''' controls, saves pending work-order changes, reloads both tables and rebinds both grids.
    ''' Conditions are joined with AND; for example, room 101 with item Filter, the other combos on
    ''' All and both dates blank gives ( RoomNumber = '101') AND ( MaintenanceItem = 'Filter').
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click

        Dim strAnd As String = ""
        Dim strFilter As String = ""

        ' The picture box takes no focus, so the date boxes may not have been validated.
        If Not (IsDate(txtStartDate.Text) Or txtStartDate.Text = "") OrElse Not (IsDate(txtEndDate.Text) Or txtEndDate.Text = "") Then
            ' Returns without saving, reloading or touching the grids.
            Exit Sub
        End If

        ' A named room keeps its own condition whatever the common area is. Room Exclude lists
        ' only jobs tied to neither a room nor an area.
        If cboRoom.Text = m_sMsg_0x000047ac_All Then
            ' All still requires a room number, so area-only jobs stay out of the room grid.
            strFilter = " ( RoomNumber IS NOT NULL ) "
            strAnd = " AND "
        ElseIf cboRoom.Text = m_sMsg_0x42e5b325_Exclude Then
            strFilter = " ( RoomNumber IS NULL AND CommonArea IS NULL ) "
            strAnd = " AND "
        Else
            ' Single quotes are doubled for the filter literal, so a room shown as 1'A becomes
            ' '1''A'.
            strFilter = " ( RoomNumber = '" & Replace(cboRoom.Text, "'", "''") & "') "
            strAnd = " AND "
        End If

        If cboAssignedTo.Text <> m_sMsg_0x000047ac_All Then
            strFilter &= strAnd & " ( AssignedTo = '" & Replace(cboAssignedTo.Text, "'", "''") & "')"
            strAnd = " AND "
        End If

        If cboMaintenanceItem.Text <> m_sMsg_0x000047ac_All Then
            strFilter &= strAnd & " ( MaintenanceItem = '" & Replace(cboMaintenanceItem.Text, "'", "''") & "') "
            strAnd = " AND "
        End If

        ' CDate parses the text in the current culture before it is rewritten in the invariant
        ' form.
        If txtStartDate.Text <> "" Then
            ' Filter dates go between # signs in month-first form; for example, 15 March 2024
            ' becomes #03/15/2024#.
            strFilter &= strAnd & " ( DateAssigned >= #" & CDate(txtStartDate.Text).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#)"
            strAnd = " AND "
        End If

        ' The literal stands for midnight, so a DateAssigned carrying a time of day on the end
        ' date falls outside the range.
        If txtEndDate.Text <> "" Then
            strFilter &= strAnd & " ( DateAssigned <= #" & CDate(txtEndDate.Text).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#) "
            strAnd = " AND "
        End If

        If mdtMaintPreventativeWorkOrder.GetChanges IsNot Nothing Then
			Business.Maintenance.UpdateMaintPreventativeWorkOrder(mdtMaintPreventativeWorkOrder.GetChanges())
        End If

		' Replacing the table here discards any in-memory edits made to the previous search table.
		mdtPreventativeMaintSearch = Business.Maintenance.Getvw_VM_ManPreMaintSearch()

		' Both tables are reloaded on every search and replace the old ones; pending work-order
		' changes are saved just above first.
		mdtMaintPreventativeWorkOrder = Business.Maintenance.GetMaintPreventativeWorkOrder()

        ' CurrentRows takes unchanged, added and modified rows but not deleted ones; the empty
        ' sort keeps table order.
        mRoomsView = New DataView(mdtPreventativeMaintSearch, strFilter, "", DataViewRowState.CurrentRows)
        SetupgrdRooms()

        ' Reset so the area filter starts fresh; it reuses the same assigned-to, item and date
        ' conditions.
        strAnd = ""
        strFilter = ""

        ' Mirror of the room logic with the roles swapped.
        If cboCommonArea.Text = m_sMsg_0x000047ac_All Then
            ' With All on both combos, a job that has both a room and a common area passes both
            ' filters and shows in both grids.
            strFilter = " ( CommonArea IS NOT NULL ) "
            strAnd = " AND "
        ElseIf cboCommonArea.Text = m_sMsg_0x42e5b325_Exclude Then
            strFilter = " ( CommonArea IS NULL AND RoomNumber IS NULL ) "
            strAnd = " AND "
        Else
            strFilter = " ( CommonArea = '" & Replace(cboCommonArea.Text, "'", "''") & "') "
            strAnd = " AND "
        End If

        If cboAssignedTo.Text <> m_sMsg_0x000047ac_All Then
            strFilter &= strAnd & " ( AssignedTo = '" & Replace(cboAssignedTo.Text, "'", "''") & "') "
            strAnd = " AND "
        End If

        If cboMaintenanceItem.Text <> m_sMsg_0x000047ac_All Then
            strFilter &= strAnd & " ( MaintenanceItem = '" & Replace(cboMaintenanceItem.Text, "'", "''") & "') "
            strAnd = " AND "
        End If

        If txtStartDate.Text <> "" Then
            strFilter &= strAnd & " ( DateAssigned >= #" & CDate(txtStartDate.Text).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#) "
            strAnd = " AND "
        End If

        If txtEndDate.Text <> "" Then
            strFilter &= strAnd & " ( DateAssigned <= #" & CDate(txtEndDate.Text).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#) "
            strAnd = " AND "
        End If

        ' Both views read the same freshly loaded search table.
        mAreasView = New DataView(mdtPreventativeMaintSearch, strFilter, "", DataViewRowState.CurrentRows)
        SetupgrdAreas()

    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        ' Hovering swaps in one translated image from the frmSAM_pics set and leaving swaps in the
        ' other; each is looked up by key on every event.
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Marks each unchecked row in both grids complete, copies every row's costs into the matching
    ''' rows of both tables, saves the work-order changes and refreshes. Rows already checked keep
    ''' their existing completion stamp but still have their costs copied.
    ''' </summary>
    Private Sub pbComplete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbComplete.Click

        Dim index As Integer
        Dim index2 As Integer


        For index = 1 To grdRooms.Rows.Count - 1
            For index2 = 0 To mdtMaintPreventativeWorkOrder.Rows.Count - 1
                If grdRooms(index, 9) = mdtMaintPreventativeWorkOrder.Rows(index2).Item("PWorkOrderID") Then
                    mdtMaintPreventativeWorkOrder.Rows(index2).Item("MaterialCost") = grdRooms(index, 5)
                    mdtMaintPreventativeWorkOrder.Rows(index2).Item("LaborCost") = grdRooms(index, 6)
                    mdtMaintPreventativeWorkOrder.Rows(index2).Item("MiscCost") = grdRooms(index, 7)
                    ' The work-order loop must run before the search-table loop for the same grid
                    ' row: the latter sets column 8 to True, and if it ran first this check would
                    ' see True and the work order would get no completion stamp.
                    If grdRooms(index, 8) = False Then
                        mdtMaintPreventativeWorkOrder.Rows(index2).Item("CompletedDate") = Business.Utility.ServerTimeStamp
                        mdtMaintPreventativeWorkOrder.Rows(index2).Item("CompletedByID") = Business.Globals.VM_EmpLogIn.EmployeeID
                    End If
                End If
            Next

            For index2 = 0 To mdtPreventativeMaintSearch.Rows.Count - 1
                If grdRooms(index, 9) = mdtPreventativeMaintSearch.Rows(index2).Item("PWorkOrderID") Then
                    mdtPreventativeMaintSearch.Rows(index2).Item("MaterialCost") = grdRooms(index, 5)
                    mdtPreventativeMaintSearch.Rows(index2).Item("LaborCost") = grdRooms(index, 6)
                    mdtPreventativeMaintSearch.Rows(index2).Item("MiscCost") = grdRooms(index, 7)
                    If grdRooms(index, 8) = False Then
                        grdRooms(index, 8) = True
                        mdtPreventativeMaintSearch.Rows(index2).Item("CompletedDate") = Business.Utility.ServerTimeStamp
                        mdtPreventativeMaintSearch.Rows(index2).Item("CompletedByID") = Business.Globals.VM_EmpLogIn.EmployeeID
                    End If
                End If
            Next

        Next

        For index = 1 To grdAreas.Rows.Count - 1
            For index2 = 0 To mdtMaintPreventativeWorkOrder.Rows.Count - 1
                If grdAreas(index, 9) = mdtMaintPreventativeWorkOrder.Rows(index2).Item("PWorkOrderID") Then
                    mdtMaintPreventativeWorkOrder.Rows(index2).Item("MaterialCost") = grdAreas(index, 5)
                    mdtMaintPreventativeWorkOrder.Rows(index2).Item("LaborCost") = grdAreas(index, 6)
                    mdtMaintPreventativeWorkOrder.Rows(index2).Item("MiscCost") = grdAreas(index, 7)
                    If grdAreas(index, 8) = False Then
                        mdtMaintPreventativeWorkOrder.Rows(index2).Item("CompletedDate") = Business.Utility.ServerTimeStamp
                        mdtMaintPreventativeWorkOrder.Rows(index2).Item("CompletedByID") = Business.Globals.VM_EmpLogIn.EmployeeID
                    End If
                End If
            Next

            For index2 = 0 To mdtPreventativeMaintSearch.Rows.Count - 1
                If grdAreas(index, 9) = mdtPreventativeMaintSearch.Rows(index2).Item("PWorkOrderID") Then
                    mdtPreventativeMaintSearch.Rows(index2).Item("MaterialCost") = grdAreas(index, 5)
                    mdtPreventativeMaintSearch.Rows(index2).Item("LaborCost") = grdAreas(index, 6)
                    mdtPreventativeMaintSearch.Rows(index2).Item("MiscCost") = grdAreas(index, 7)
                    If grdAreas(index, 8) = False Then
                        grdAreas(index, 8) = True
                        mdtPreventativeMaintSearch.Rows(index2).Item("CompletedDate") = Business.Utility.ServerTimeStamp
                        mdtPreventativeMaintSearch.Rows(index2).Item("CompletedByID") = Business.Globals.VM_EmpLogIn.EmployeeID
                    End If
                End If
            Next

        Next

        ' Accepts after the save so the refresh below does not save the same changes again.
        If mdtMaintPreventativeWorkOrder.GetChanges IsNot Nothing Then
			Business.Maintenance.UpdateDataTable(mdtMaintPreventativeWorkOrder.GetChanges)
            mdtMaintPreventativeWorkOrder.AcceptChanges()
        End If

        ' Refresh reloads both tables and rebuilds the grids, so the search-table stamps made
        ' above only last until this call.
        pbRefresh_Click(Nothing, Nothing)

    End Sub

    Private Sub pbComplete_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbComplete.MouseEnter
        pbComplete.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbComplete_B")
    End Sub

    Private Sub pbComplete_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbComplete.MouseLeave
        pbComplete.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbComplete_G")
    End Sub
    ''' <summary>
    ''' Toggles the shared calendar beside the start-date button, with its position taken from
    ''' CalendarPositionCalculator. When shown, it opens on the start date, or on the accounting
    ''' date when the box is blank; text that CDate cannot parse is replaced by the accounting date.
    ''' </summary>
    Private Sub pbCalStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCalStart.Click

        _lastSelectedCalendarButton = sender

        Using calculator As Business.CalendarPositionCalculator = New Business.CalendarPositionCalculator(sender, Cal1)
            Cal1.Top = calculator.GetTop
            Cal1.Left = calculator.GetLeft
        End Using

        ' Visible and Enabled flip together, so clicking the other calendar button while the
        ' calendar is open hides it instead of moving it, although that button becomes the target
        ' for the next pick.
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled

        If Cal1.Visible Then
            If (Len(Trim(txtStartDate.Text))) > 0 Then
                Try
                    Cal1.SetDate(CDate(Trim(txtStartDate.Text)))
                Catch ex As Exception
                    txtStartDate.Text = Business.Utility.AccountingTimeStamp.ToShortDateString
                    Cal1.SetDate(Business.Utility.AccountingTimeStamp)
                End Try
            Else
                Cal1.SetDate(Business.Utility.AccountingTimeStamp)
            End If

            Cal1.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Same as the start button, but reads and writes the end-date box.
    ''' </summary>
    Private Sub pbCalEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCalEnd.Click

        _lastSelectedCalendarButton = sender

        Using calculator As Business.CalendarPositionCalculator = New Business.CalendarPositionCalculator(sender, Cal1)
            Cal1.Top = calculator.GetTop
            Cal1.Left = calculator.GetLeft
        End Using

        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled

        If Cal1.Visible Then
            If (Len(Trim(txtEndDate.Text))) > 0 Then
                Try
                    Cal1.SetDate(CDate(Trim(txtEndDate.Text)))
                Catch ex As Exception
                    txtEndDate.Text = Business.Utility.AccountingTimeStamp.ToShortDateString
                    Cal1.SetDate(Business.Utility.AccountingTimeStamp)
                End Try

            Else
                Cal1.SetDate(Business.Utility.AccountingTimeStamp)
            End If
            Cal1.BringToFront()
        End If

    End Sub
    ''' <summary>
    ''' Handles DateSelected. Select Case True runs the first Case whose test is True, writing the
    ''' picked date to the box whose button opened the calendar. Any exception is ignored, and
    ''' Finally always hides and disables the calendar.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case True

                Case _lastSelectedCalendarButton.Equals(pbCalStart)
                    txtStartDate.Text = e.Start.ToShortDateString

                Case _lastSelectedCalendarButton.Equals(pbCalEnd)
                    txtEndDate.Text = e.Start.ToShortDateString

            End Select
        Catch ex As Exception
            'ignore
        Finally
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub

#End Region

End Class
