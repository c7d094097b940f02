' Lets a user assign preventative maintenance for one chosen maintenance item to rooms and common
' areas on a chosen date, and shows a forecast report. pbRefresh_Click reloads the data from
' Business.Maintenance and filters the preventative maintenance table into a rooms view and an
' areas view. SetupgrdRooms and SetupgrdAreas draw the two grids from those views. A cell's back
' colour records its state: green when assigned and not completed, red when completed.
' Double-clicking a cell or using Assign All adds or deletes a work-order row, saves it, marks
' DateAssigned in memory and redraws. The forecast button hides the assignment controls behind a
' Crystal Reports viewer until its close button restores them. Option Compare Text makes every =
' and <> string comparison in this file ignore case.
Option Compare Text

Imports System.ComponentModel

Imports ElectronicLocks
Imports C1.Win.C1FlexGrid
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business

''' <summary>
''' Grid cells carry keys in UserData. In grdRooms, column 0 holds the PAssignmentID and each room
''' cell holds the RoomID. In grdAreas, each visible odd column holds the CommonAreaCodeID and the
''' hidden column to its left holds the PAssignmentID. The double-click, assign and delete paths
''' read these keys back, so the layout code and those readers must change together.
''' </summary>
Public Class frmManPreMai

    Public m_sMsg_Error As String = "Error"
    Public m_sMsg_Assign_To_box_cannot_be_left_blank As String = "'Assign To' box cannot be left blank."
    Public m_sMsg_Only_dates_allowed As String = "Only dates allowed"
    ''' <summary>
    ''' This is both the text of the first room-type entry and, in pbRefresh_Click, the value that
    ''' selects the unfiltered room filter, so the two stay in step only while both read this field.
    ''' </summary>
    Public m_sMsg_0x000047ac_All As String = "All"


    ''' <summary>
    ''' Work orders are loaded whole. AssignRoom and AssignArea add rows and DeleteWorkOrder removes
    ''' them; each sends only GetChanges to the business layer and then accepts the changes locally.
    ''' </summary>
    Private mdtMaintPreventativeWorkOrder As New DataTable
    ''' <summary>
    ''' Backs both filtered views. UpdateDateAssignedCol and BlankDatePreventativeMaintenanceTable
    ''' edit its DateAssigned column in memory, so the grids recolour without a reload.
    ''' </summary>
    Private mdtPreventativeMaintenance As New DataTable
    ''' <summary>
    ''' Unit costs per maintenance item, multiplied by a row's quantity when a work order is built.
    ''' </summary>
    Private mdtMaintPreventativeItem As New DataTable
    ''' <summary>
    ''' Declared As Object, so Count and Item calls on these views are late bound. pbRefresh_Click
    ''' replaces them with filtered views over mdtPreventativeMaintenance; until then they are empty
    ''' and each grid shows a single blank row.
    ''' </summary>
    Private mRoomTypeView As Object = New DataView
    Private mAreasView As Object = New DataView
    Private mRoomsView As Object = New DataView
    Private marrRoomTypes As ArrayList
    Private marrMaintItem As ArrayList
    Private marrAssignedTo As ArrayList
    ''' <summary>
    ''' Report shown by the forecast viewer. It is set in RefreshReport and released in
    ''' pbRepClose_Click, as are the two forecast tables below.
    ''' </summary>
    Private m_rpt As ReportDocument
    Private m_dtFC_Rooms As New DataTable
    Private m_dtFC_Common As New DataTable

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Loads the three tables, builds the still-empty grids and the combo lists, and sets the
    ''' legend colours, default date and button images. The grids gain data only when
    ''' pbRefresh_Click builds the views, which the Enter handler also calls.
    ''' </summary>
    Private Sub frmManPreMai_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)


        ' The first load uses the accounting timestamp; later reloads in pbRefresh_Click use
        ' whatever date the text box holds.
        mdtMaintPreventativeWorkOrder = Business.Maintenance.GetMaintPreventativeWorkOrder()
        mdtPreventativeMaintenance = Business.Maintenance.GetPreventativeMaintenance(Utility.AccountingTimeStamp())
        mdtMaintPreventativeItem = Business.Maintenance.GetMaintPreventativeItem()

        SetupgrdRooms()
        SetupgrdAreas()

        SetupcboBoxes()

        ' The legend labels use the same colours the grids use for assigned and completed cells.
        lblAlreadyAssigned.BackColor = Utility.GreenColor
        lblAlreadyCompleted.BackColor = Utility.RedColor

        ' Later code runs CDate on this text. The Validating handler rejects text that is not a
        ' date, and the assign and refresh paths fill in today's date when the box is empty.
        txtDateToAssign.Text = Utility.AccountingTimeStamp.ToShortDateString
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
        pbForecast.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbForecast_G")
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbAssign_G")
    End Sub

    ''' <summary>
    ''' Lays rooms out ten to a row in two passes, starting a new row whenever the room type
    ''' changes: the first pass only counts rows so Rows.Count can be set, and the second writes the
    ''' cells. For example, 12 rooms of type A followed by 3 of type B give rows of 10 A, 2 A and 3
    ''' B, so Rows.Count is 3. Rooms of one type share rows only while they are adjacent in the
    ''' view, since only a change from the previous type starts a row.
    ''' </summary>
    Private Sub SetupgrdRooms()
        Dim i As Integer
        Dim iRow As Integer = 0
        Dim iCol As Integer = 1
        Dim sPrevType As String = ""
        grdRooms.Clear()

        With grdRooms
            ' Dimensions up greed
            .Cols(0).Width = 192
            .Cols(1).Width = 65
            .Cols(2).Width = 65
            .Cols(3).Width = 65
            .Cols(4).Width = 65
            .Cols(5).Width = 65
            .Cols(6).Width = 65
            .Cols(7).Width = 65
            .Cols(8).Width = 65
            .Cols(9).Width = 65
            .Cols(10).Width = 65
            ' Column 11 is hidden and holds the row's Quantity, which AssignRoom multiplies by the
            ' unit costs.
            .Cols(11).Visible = False
            .Cols(0).AllowEditing = False
            .Cols(1).AllowEditing = False
            .Cols(2).AllowEditing = False
            .Cols(3).AllowEditing = False
            .Cols(4).AllowEditing = False
            .Cols(5).AllowEditing = False
            .Cols(6).AllowEditing = False
            .Cols(7).AllowEditing = False
            .Cols(8).AllowEditing = False
            .Cols(9).AllowEditing = False
            .Cols(10).AllowEditing = False

            ' Row 0 is seeded with the first room's type before the second pass, so that pass
            ' treats the first room as continuing row 0. With column 0 blank, the type test would
            ' start the data at row 1 and the last row would land past Rows.Count.
            If mRoomsView.Count > 0 Then
                .Item(0, 0) = mRoomsView.Item(0).Item("RoomTypeDescription")
                .Item(0, 11) = mRoomsView.Item(0).Item("Quantity")
                Dim rngRoomType As New C1.Win.C1FlexGrid.CellRange
                rngRoomType = .GetCellRange(0, 0, 0, 0)
                rngRoomType.UserData = mRoomsView.Item(0).Item("PAssignmentID")
            End If

            ' In this first pass, iCol counts the next free column; reaching 11 or meeting a new
            ' type bumps iRow, so iRow ends as the number of rows needed. A first room with a
            ' non-blank type differs from the empty sPrevType, which gives iRow 1 after it.
            For i = 0 To (mRoomsView.Count - 1)
                ' Room Type Description column
                If iCol = 11 Then
                    iCol = 1
                    iRow += 1
                End If
                If sPrevType = CStr(mRoomsView.Item(i).Item("RoomTypeDescription")) Then
                Else
                    iCol = 1
                    iRow += 1
                    sPrevType = mRoomsView.Item(i).Item("RoomTypeDescription")
                End If
                iCol += 1
            Next

            ' With no rooms, a single empty row is kept.
            If iRow = 0 Then
                .Rows.Count = 1
            Else
                .Rows.Count = iRow
            End If

            '*** Phase 2 Actions ***
            ' Sets up the data
            iRow = 0
            iCol = 1
            For i = 0 To (mRoomsView.Count - 1)
                ' Room Number column
                ' determine if we are doing a new row of data
                If (iCol Mod 11) = 0 Then
                    iRow += 1
                    .Item(iRow, 0) = mRoomsView.Item(i).Item("RoomTypeDescription")
                    .Item(iRow, 11) = mRoomsView.Item(i).Item("Quantity")
                    Dim rngRoomType As New C1.Win.C1FlexGrid.CellRange
                    rngRoomType = .GetCellRange(iRow, 0, iRow, 0)
                    rngRoomType.UserData = mRoomsView.Item(i).Item("PAssignmentID")
                    iCol = 1
                End If
                ' A type change also starts a fresh row; the comparison ignores case because of
                ' Option Compare Text.
                If CStr(.Item(iRow, 0)) = CStr(mRoomsView.Item(i).Item("RoomTypeDescription")) Then
                Else
                    iCol = 1
                    iRow += 1
                    .Item(iRow, 0) = mRoomsView.Item(i).Item("RoomTypeDescription")
                    .Item(iRow, 11) = mRoomsView.Item(i).Item("Quantity")
                    Dim rngRoomType As New C1.Win.C1FlexGrid.CellRange
                    rngRoomType = .GetCellRange(iRow, 0, iRow, 0)
                    rngRoomType.UserData = mRoomsView.Item(i).Item("PAssignmentID")
                End If
                ' Shows the room number and keeps its RoomID for the double-click and assign
                ' paths.
                .Item(iRow, iCol) = mRoomsView.Item(i).Item("RoomNumber")
                Dim rng As New C1.Win.C1FlexGrid.CellRange
                rng = .GetCellRange(iRow, iCol, iRow, iCol)
                rng.UserData = mRoomsView.Item(i).Item("RoomID")

                Dim dDateToAsign As Date = CDate(txtDateToAssign.Text)
                ' Green marks an assigned but not completed room and red a completed one. Rooms
                ' with no DateAssigned keep the default style, and the click handlers treat them
                ' as unassigned.
                If mRoomsView.Item(i).Item("DateAssigned") IsNot DBNull.Value Then
                    If mRoomsView.Item(i).Item("CompletedDate") Is DBNull.Value Then
                        rng.StyleNew.BackColor = Utility.GreenColor
                    Else
                        rng.StyleNew.BackColor = Utility.RedColor
                    End If
                End If
                iCol += 1
            Next
            '*** End Sets up the data
            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor
            .Cols(0).StyleNew.BackColor = Utility.GridFrozenColColor
            .Cols(0).StyleNew.WordWrap = True
        End With
    End Sub

    ''' <summary>
    ''' Toggles one room. A green cell is unassigned by deleting its work order and clearing
    ''' DateAssigned; an uncoloured cell is assigned to the selected employee. Red cells, empty
    ''' cells and the type column are ignored.
    ''' </summary>
    Private Sub grdRooms_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRooms.DoubleClick

        Dim lPAssignmentID As Integer = grdRooms.GetCellRange(grdRooms.Row, 0, grdRooms.Row, 0).UserData
        Dim lRoomID As Integer = grdRooms.GetCellRange(grdRooms.Row, grdRooms.Col, grdRooms.Row, grdRooms.Col).UserData
        Dim rng As New C1.Win.C1FlexGrid.CellRange
        rng = grdRooms.GetCellRange(grdRooms.Row, grdRooms.Col, grdRooms.Row, grdRooms.Col)
        ' Completed (red) work is not undone here, and a cell with no RoomID lies past the end of
        ' its row.
        If rng.StyleNew.BackColor.Equals(Utility.RedColor) Or CStr(rng.UserData) = "" Or grdRooms.Col = 0 Then
            'Do nothing
        Else
            If rng.StyleNew.BackColor.Equals(Utility.GreenColor) Then
                DeleteWorkOrder(lPAssignmentID, lRoomID, 0)
                BlankDatePreventativeMaintenanceTable(lPAssignmentID, lRoomID, 0)
                SetupgrdRooms()
            Else
                If cboAssignedTo.Text = "" Then
                    MsgBox(m_sMsg_Assign_To_box_cannot_be_left_blank, , m_sMsg_Error)
                    Exit Sub
                End If
                ' AssignRoom ends with pbRefresh_Click, which reloads mdtPreventativeMaintenance.
                ' DateAssigned is then set on that fresh table, so the redraw shows the cell
                ' green.
                AssignRoom(lPAssignmentID, lRoomID)
                UpdateDateAssignedCol(lPAssignmentID, lRoomID, 0)
                SetupgrdRooms()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates and saves one work order for a room, costing it from the selected maintenance item.
    ''' The quantity comes from the hidden column of the grid's current row, so the caller must make
    ''' the room's row current first, as a double-click does and as pbAssignAll does with Select.
    ''' </summary>
    Private Sub AssignRoom(ByVal PAssignmentID As Integer, ByVal RoomID As Integer)

        Dim lItems As Integer = grdRooms.Item(grdRooms.Row, 11)
        Dim dr As DataRow
        Dim drItem As DataRow

        Dim dtRoomOwner As DataTable

        ' An empty date falls back to the machine's current date, not the accounting timestamp
        ' used at load and by the calendar.
        If txtDateToAssign.Text = "" Then
            txtDateToAssign.Text = DateTime.Now.ToShortDateString
        End If

        dr = mdtMaintPreventativeWorkOrder.NewRow
        dr.Item("PAssignmentID") = PAssignmentID
        dr.Item("DateAssigned") = CDate(txtDateToAssign.Text)
        dr.Item("AssignedToID") = CInt(cboAssignedTo.SelectedValue)
        dr.Item("RoomID") = RoomID

        ' method returns null if no owner found for the room
        dtRoomOwner = BelroVan.Business.Owner.GetOwnerID(RoomID)
        ' OwnerID stays null when the lookup returns nothing, returns no rows, or has a null first
        ' value.
        If dtRoomOwner IsNot Nothing AndAlso dtRoomOwner.Rows.Count > 0 AndAlso Not IsDBNull(dtRoomOwner.Rows(0).Item(0)) Then
            dr.Item("OwnerID") = CInt(dtRoomOwner.Rows(0).Item(0))
        Else
            dr.Item("OwnerId") = DBNull.Value
        End If
        If dtRoomOwner IsNot Nothing Then
            dtRoomOwner.Dispose()
        End If

        ' Each cost is quantity times unit cost for the matching item; for example, a quantity of
        ' 4 with a UnitMaterialCost of 2.5 gives a MaterialCost of 10. When no item matches, the
        ' cost columns keep the new row's defaults.
        For Each drItem In mdtMaintPreventativeItem.Rows
            If drItem.Item("PreventativeItemID") = CInt(cboMaintenanceItem.SelectedValue) Then
                dr.Item("MaterialCost") = lItems * CDbl(drItem.Item("UnitMaterialCost"))
                dr.Item("LaborCost") = lItems * CDbl(drItem.Item("UnitLaborCost"))
                dr.Item("MiscCost") = lItems * CDbl(drItem.Item("UnitMiscCost"))
                Exit For
            End If
        Next
        mdtMaintPreventativeWorkOrder.Rows.Add(dr)
        ' Only the pending change is sent. AcceptChanges then marks it unchanged so the next
        ' GetChanges does not send it again.
        Business.Maintenance.UpdateMaintPreventativeWorkOrder(mdtMaintPreventativeWorkOrder.GetChanges)
        mdtMaintPreventativeWorkOrder.AcceptChanges()

        ' Reloads all tables and rebuilds both views and grids so the new assignment appears.
        pbRefresh_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Lays common areas out five to a row as column pairs: a hidden even column with the Quantity
    ''' and the PAssignmentID in UserData, followed by a visible odd column with the description and
    ''' the CommonAreaCodeID. Like SetupgrdRooms, it counts rows in one pass and fills cells in a
    ''' second, but without grouping by type.
    ''' </summary>
    Private Sub SetupgrdAreas()
        Dim i As Integer
        Dim iRow As Integer = 0
        Dim iCol As Integer = 1

        grdAreas.Clear()
        With grdAreas

            ' Columns 0, 2, 4, 6 and 8 are the hidden quantity columns; the visible description
            ' columns are the odd ones.
            .Cols(0).Visible = False
            .Cols(1).Width = 168
            .Cols(2).Visible = False
            .Cols(3).Width = 168
            .Cols(4).Visible = False
            .Cols(5).Width = 169
            .Cols(6).Visible = False
            .Cols(7).Width = 168
            .Cols(8).Visible = False
            .Cols(9).Width = 169

            .Cols(1).AllowEditing = False
            .Cols(3).AllowEditing = False
            .Cols(5).AllowEditing = False
            .Cols(7).AllowEditing = False
            .Cols(9).AllowEditing = False

            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor

            ' Sets up the data
            For i = 0 To (mAreasView.Count - 1)
                ' Area Description column
                If iCol = 11 Then
                    iCol = 1
                    iRow += 1
                End If
                iCol += 2
            Next
            .Rows.Count = iRow
            ' iRow counts wraps past column 9, so the rows needed are iRow + 1. For example, 7
            ' areas fill columns 1 to 9 of row 0 and 1 to 3 of row 1, giving 2 rows, while 0 to 5
            ' areas give 1 row.
            If iRow = 0 Then
                .Rows.Count = 1
            Else
                .Rows.Count = iRow + 1
            End If

            '*** Phase 2 Actions ***
            ' Sets up the data
            iCol = 1
            iRow = 0
            For i = 0 To (mAreasView.Count - 1)
                ' Room Number column
                ' determine if we are doing a new row of data
                If iCol = 11 Then
                    iCol = 1
                    iRow += 1
                End If
                ' The description goes in the visible odd column and the Quantity in the hidden
                ' even column just left of it, which AssignArea and grdAreas_DoubleClick read back
                ' as Col - 1.
                .Item(iRow, iCol) = mAreasView.Item(i).Item("AreaDescription")
                .Item(iRow, iCol - 1) = mAreasView.Item(i).Item("Quantity")
                Dim rng As New C1.Win.C1FlexGrid.CellRange
                rng = .GetCellRange(iRow, iCol, iRow, iCol)
                rng.UserData = mAreasView.Item(i).Item("CommonAreaCodeID")

                Dim rng2 As New C1.Win.C1FlexGrid.CellRange
                rng2 = .GetCellRange(iRow, iCol - 1, iRow, iCol - 1)
                rng2.UserData = mAreasView.Item(i).Item("PAssignmentID")
                Dim dDateToAsign As Date = CDate(txtDateToAssign.Text)
                dDateToAsign.AddDays(Math.Max(-30, CInt(mAreasView.Item(i).Item("frequencytoChange")) / -2))
                dDateToAsign.AddDays(Math.Min(30, CInt(mAreasView.Item(i).Item("frequencytoChange")) / 2))
                ' Uses the same colour rule as rooms: green for assigned and open, red for
                ' completed.
                If mAreasView.Item(i).Item("DateAssigned") IsNot DBNull.Value Then
                    If mAreasView.Item(i).Item("CompletedDate") Is DBNull.Value Then
                        rng.StyleNew.BackColor = Utility.GreenColor
                    Else
                        rng.StyleNew.BackColor = Utility.RedColor
                    End If
                End If
                iCol += 2
            Next
            '*** End Sets up the data

        End With
    End Sub

    ''' <summary>
    ''' Same toggle as grdRooms_DoubleClick, but for a common area: it reads the PAssignmentID from
    ''' the hidden column left of the clicked cell and passes 0 as the room key.
    ''' </summary>
    Private Sub grdAreas_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAreas.DoubleClick

        Dim lPAssignmentID As Integer = grdAreas.GetCellRange(grdAreas.Row, grdAreas.Col - 1, grdAreas.Row, grdAreas.Col - 1).UserData
        Dim lAreaID As Integer = grdAreas.GetCellRange(grdAreas.Row, grdAreas.Col, grdAreas.Row, grdAreas.Col).UserData
        Dim rng As New C1.Win.C1FlexGrid.CellRange
        rng = grdAreas.GetCellRange(grdAreas.Row, grdAreas.Col, grdAreas.Row, grdAreas.Col)
        If rng.StyleNew.BackColor.Equals(Utility.RedColor) Or CStr(rng.UserData) = "" Then
            ' Do nothing
        Else
            If rng.StyleNew.BackColor.Equals(Utility.GreenColor) Then
                DeleteWorkOrder(lPAssignmentID, 0, lAreaID)
                BlankDatePreventativeMaintenanceTable(lPAssignmentID, 0, lAreaID)
                SetupgrdAreas()
            Else
                If cboAssignedTo.Text = "" Then
                    MsgBox(m_sMsg_Assign_To_box_cannot_be_left_blank, , m_sMsg_Error)
                    Exit Sub
                End If
                AssignArea(lPAssignmentID, lAreaID)
                UpdateDateAssignedCol(lPAssignmentID, 0, lAreaID)
                SetupgrdAreas()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Area counterpart of AssignRoom: the quantity is read from the hidden column left of the
    ''' current cell, the row carries CommonAreaCodeID instead of RoomID, and no owner is looked up.
    ''' </summary>
    Private Sub AssignArea(ByVal PAssignmentID As Integer, ByVal AreaID As Integer)
        Dim lItem As Integer = grdAreas.Item(grdAreas.Row, grdAreas.Col - 1)
        Dim dr As DataRow
        Dim drItem As DataRow

        If txtDateToAssign.Text = "" Then
            txtDateToAssign.Text = DateTime.Now.ToShortDateString
        End If

        dr = mdtMaintPreventativeWorkOrder.NewRow
        dr.Item("PAssignmentID") = PAssignmentID
        dr.Item("DateAssigned") = CDate(txtDateToAssign.Text)
        dr.Item("AssignedToID") = cboAssignedTo.SelectedValue
        dr.Item("CommonAreaCodeID") = AreaID
        For Each drItem In mdtMaintPreventativeItem.Rows
            If drItem.Item("PreventativeItemID") = CInt(cboMaintenanceItem.SelectedValue) Then
                dr.Item("MaterialCost") = lItem * CDbl(drItem.Item("UnitMaterialCost"))
                dr.Item("LaborCost") = lItem * CDbl(drItem.Item("UnitLaborCost"))
                dr.Item("MiscCost") = lItem * CDbl(drItem.Item("UnitMiscCost"))
                Exit For
            End If
        Next
        mdtMaintPreventativeWorkOrder.Rows.Add(dr)
        Business.Maintenance.UpdateMaintPreventativeWorkOrder(mdtMaintPreventativeWorkOrder.GetChanges)
        mdtMaintPreventativeWorkOrder.AcceptChanges()
        pbRefresh_Click(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Fills the three combo lists from Utility.BuildComboArray and puts an extra entry with ID 0
    ''' first in each: a blank maintenance item, "All" room types, and a blank assignee that the
    ''' assign paths reject through its empty text.
    ''' </summary>
    Private Sub SetupcboBoxes()

        marrMaintItem = Utility.BuildComboArray("MaintPreventativeItem", "Description", "PreventativeItemID", "", "", "", "", True)
        marrMaintItem.Insert(0, New ComboArray("", 0))
        cboMaintenanceItem.DataSource = marrMaintItem
        cboMaintenanceItem.DisplayMember = "Description"
        cboMaintenanceItem.ValueMember = "ID"
        AddHandler cboMaintenanceItem.KeyDown, AddressOf Utility.ComboKeyDown

        marrRoomTypes = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        marrRoomTypes.Insert(0, New ComboArray(m_sMsg_0x000047ac_All, 0))
        cboRoomType.DataSource = marrRoomTypes
        cboRoomType.DisplayMember = "Description"
        cboRoomType.ValueMember = "ID"
        AddHandler cboRoomType.KeyDown, AddressOf Utility.ComboKeyDown

        marrAssignedTo = Utility.BuildComboArray("SecEmployee", "LastName", "EmployeeID", "EmployeeID", "", "DeptID = 5 And StatusActive = 1", "LastName", True)
        marrAssignedTo.Insert(0, New ComboArray("", 0))
        cboAssignedTo.DataSource = marrAssignedTo
        cboAssignedTo.DisplayMember = "Description"
        cboAssignedTo.ValueMember = "ID"
        AddHandler cboAssignedTo.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Deletes the first work order matching the assignment and the area or room key, checking the
    ''' area key before the room key on each row, then saves the deletion and stops. Callers pass 0
    ''' for the key that does not apply.
    ''' </summary>
    Private Sub DeleteWorkOrder(ByVal PAssignmentID As Integer, ByVal RoomID As Integer, ByVal AreaID As Integer)
        Dim i As Integer
        With mdtMaintPreventativeWorkOrder
            For i = 0 To (mdtMaintPreventativeWorkOrder.Rows.Count - 1)
                If mdtMaintPreventativeWorkOrder.Rows(i).Item("CommonAreaCodeID") IsNot DBNull.Value Then
                    If CInt(mdtMaintPreventativeWorkOrder.Rows(i).Item("pAssignmentID")) = PAssignmentID And CInt(mdtMaintPreventativeWorkOrder.Rows(i).Item("CommonAreaCodeID")) = AreaID Then
                        ' AcceptChanges after Delete removes the row from the table once the
                        ' business layer has the change. Leaving at once means at most one work
                        ' order is removed per call.
                        mdtMaintPreventativeWorkOrder.Rows(i).Delete()
                        Business.Maintenance.UpdateMaintPreventativeWorkOrder(mdtMaintPreventativeWorkOrder.GetChanges)
                        mdtMaintPreventativeWorkOrder.AcceptChanges()
                        Exit Sub
                    End If
                End If
                If mdtMaintPreventativeWorkOrder.Rows(i).Item("RoomID") IsNot DBNull.Value Then
                    If CInt(mdtMaintPreventativeWorkOrder.Rows(i).Item("pAssignmentID")) = PAssignmentID And CInt(mdtMaintPreventativeWorkOrder.Rows(i).Item("RoomID")) = RoomID Then
                        mdtMaintPreventativeWorkOrder.Rows(i).Delete()
                        Business.Maintenance.UpdateMaintPreventativeWorkOrder(mdtMaintPreventativeWorkOrder.GetChanges)
                        mdtMaintPreventativeWorkOrder.AcceptChanges()
                        Exit Sub
                    End If
                End If
            Next
        End With
        ' Reached only when no row matched; a successful delete returns before this line.
        pbRefresh_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Writes the assign date into DateAssigned of the first preventative maintenance row that
    ''' matches the assignment and room, or the assignment and area, so the views see that cell as
    ''' assigned. The change stays in memory, and the next reload replaces the whole table.
    ''' </summary>
    Private Sub UpdateDateAssignedCol(ByVal PAssignmentID As Integer, ByVal RoomID As Integer, ByVal AreaID As Integer)
        Dim i As Integer
        With mdtPreventativeMaintenance
            For i = 0 To (mdtPreventativeMaintenance.Rows.Count - 1)
                If mdtPreventativeMaintenance.Rows(i).Item("RoomID") IsNot DBNull.Value Then
                    If CInt(mdtPreventativeMaintenance.Rows(i).Item("pAssignmentID")) = PAssignmentID And CInt(mdtPreventativeMaintenance.Rows(i).Item("RoomID")) = RoomID Then
                        mdtPreventativeMaintenance.Rows(i).Item("DateAssigned") = CDate(txtDateToAssign.Text)
                        Exit Sub
                    End If
                End If
                If mdtPreventativeMaintenance.Rows(i).Item("CommonAreaCodeID") IsNot DBNull.Value Then
                    If CInt(mdtPreventativeMaintenance.Rows(i).Item("pAssignmentID")) = PAssignmentID And CInt(mdtPreventativeMaintenance.Rows(i).Item("CommonAreaCodeID")) = AreaID Then
                        mdtPreventativeMaintenance.Rows(i).Item("DateAssigned") = CDate(txtDateToAssign.Text)
                        Exit Sub
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Reverse of UpdateDateAssignedCol, used after a delete: it clears DateAssigned on the first
    ''' matching row so the cell loses its green colour on redraw. A row with a CommonAreaCodeID is
    ''' tested only as an area, never as a room.
    ''' </summary>
    Private Sub BlankDatePreventativeMaintenanceTable(ByVal PAssignmentID As Integer, ByVal RoomID As Integer, ByVal AreaID As Integer)
        Dim i As Integer
        With mdtPreventativeMaintenance
            For i = 0 To (mdtPreventativeMaintenance.Rows.Count - 1)
                If mdtPreventativeMaintenance.Rows(i).Item("CommonAreaCodeID") IsNot DBNull.Value Then
                    If CInt(mdtPreventativeMaintenance.Rows(i).Item("pAssignmentID")) = PAssignmentID And CInt(mdtPreventativeMaintenance.Rows(i).Item("CommonAreaCodeID")) = AreaID Then
                        mdtPreventativeMaintenance.Rows(i).Item("DateAssigned") = DBNull.Value
                        Exit Sub
                    End If
                ElseIf mdtPreventativeMaintenance.Rows(i).Item("RoomID") IsNot DBNull.Value Then
                    If CInt(mdtPreventativeMaintenance.Rows(i).Item("pAssignmentID")) = PAssignmentID And CInt(mdtPreventativeMaintenance.Rows(i).Item("RoomID")) = RoomID Then
                        mdtPreventativeMaintenance.Rows(i).Item("DateAssigned") = DBNull.Value
                        Exit Sub
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Accepts empty text and any text Convert.ToDateTime can parse. Otherwise the handler cancels
    ''' validation, which keeps focus in the box, and shows a message.
    ''' </summary>
    Private Sub txtDateToAssign_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDateToAssign.Validating
        On Error GoTo Err_Handler

        If txtDateToAssign.Text <> "" Then
            Convert.ToDateTime(txtDateToAssign.Text)
        End If

        Exit Sub

Err_Handler:
        e.Cancel = True
        MsgBox(m_sMsg_Only_dates_allowed)
        ' Resumes after the failed conversion and reaches Exit Sub with Cancel already set.
        Resume Next
    End Sub


    ''' <summary>
    ''' Reloads all three tables, using the date in the text box for the preventative maintenance
    ''' query, then rebuilds the rooms and areas views and redraws both grids. Other methods call it
    ''' with Nothing arguments, which it does not use.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        If txtDateToAssign.Text = "" Then
            txtDateToAssign.Text = DateTime.Now.ToShortDateString
        End If

        mdtMaintPreventativeWorkOrder = Business.Maintenance.GetMaintPreventativeWorkOrder()
        mdtMaintPreventativeItem = Business.Maintenance.GetMaintPreventativeItem()
        mdtPreventativeMaintenance = Business.Maintenance.GetPreventativeMaintenance(CDate(txtDateToAssign.Text))

        ' For areas, keeps rows for the selected maintenance item that have a CommonAreaCodeID.
        ' The blank maintenance entry has ID 0, so with it selected the filter asks for item 0.
        Dim sFilter2 As String = "PreventativeItemID = '" + CStr(CInt(cboMaintenanceItem.SelectedValue)) + "' and CommonAreaCodeID is not NULL"
        Dim sFilter As String
        ' Choosing "All" keeps every row with a RoomType; any other choice matches that room
        ' type's text. Single quotes are doubled for the DataView filter, so A'B becomes 'A''B'.
        If cboRoomType.Text = m_sMsg_0x000047ac_All Then
            sFilter = "PreventativeItemID = '" + CStr(CInt(cboMaintenanceItem.SelectedValue)) + "' and RoomType is not NULL"
        Else
            sFilter = "PreventativeItemID = '" + CStr(CInt(cboMaintenanceItem.SelectedValue)) + "' and RoomType ='" + cboRoomType.Text.Replace("'", "''") + "'"
        End If
        ' CurrentRows keeps rows edited in memory, such as DateAssigned changes, visible in the
        ' views.
        mRoomsView = New DataView(mdtPreventativeMaintenance, sFilter, "", DataViewRowState.CurrentRows)
        mAreasView = New DataView(mdtPreventativeMaintenance, sFilter2, "", DataViewRowState.CurrentRows)
        ' Setup the grids
        SetupgrdRooms()
        SetupgrdAreas()
    End Sub

    ''' <summary>
    ''' Hovering swaps to the _B image and leaving restores the _G image; the other picture buttons
    ''' below follow the same pattern.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    Private Sub pbRepClose_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRepClose.MouseEnter
        pbRepClose.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbBigClose_B")
    End Sub
    Private Sub pbRepClose_MouseLease(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRepClose.MouseLeave
        pbRepClose.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbBigClose_G")
    End Sub

    ''' <summary>
    ''' Assigns every uncoloured room and area to the selected employee in one pass, skipping cells
    ''' already green or red. Each assignment reloads the data and redraws the grids, so later cells
    ''' are checked against the updated colours.
    ''' </summary>
    Private Sub pbAssignAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAssignAll.Click
        If cboAssignedTo.Text = "" Then
            MsgBox(m_sMsg_Assign_To_box_cannot_be_left_blank, , m_sMsg_Error)
            Exit Sub
        End If

        Dim iRow As Integer
        Dim iCol As Integer
        For iRow = 0 To grdRooms.Rows.Count - 1
            For iCol = 1 To 10
                If grdRooms.Item(iRow, iCol) <> "" Then
                    Dim rng As New C1.Win.C1FlexGrid.CellRange
                    rng = grdRooms.GetCellRange(iRow, iCol, iRow, iCol)
                    If rng.StyleNew.BackColor.Equals(Utility.GreenColor) Or rng.StyleNew.BackColor.Equals(Utility.RedColor) Then
                        'Do nothing
                    Else
                        ' Makes the cell current so AssignRoom reads this row's Quantity through
                        ' grdRooms.Row.
                        grdRooms.Select(iRow, iCol, iRow, iCol)
                        Dim lPAssignmentID As Integer = grdRooms.GetCellRange(iRow, 0, iRow, 0).UserData
                        Dim lRoomID As Integer = grdRooms.GetCellRange(iRow, iCol, iRow, iCol).UserData
                        AssignRoom(lPAssignmentID, lRoomID)
                        UpdateDateAssignedCol(lPAssignmentID, lRoomID, 0)
                        SetupgrdRooms()
                    End If
                End If
            Next
        Next

        For iRow = 0 To grdAreas.Rows.Count - 1
            For iCol = 1 To 10
                If grdAreas.Item(iRow, iCol) <> "" Then
                    Dim rng2 As New C1.Win.C1FlexGrid.CellRange
                    rng2 = grdAreas.GetCellRange(iRow, iCol, iRow, iCol)
                    If rng2.StyleNew.BackColor.Equals(Utility.GreenColor) Or rng2.StyleNew.BackColor.Equals(Utility.RedColor) Then
                        ' Do nothing
                    Else
                        grdAreas.Select(iRow, iCol, iRow, iCol)
                        Dim lPAssignmentID As Integer = grdAreas.GetCellRange(iRow, iCol - 1, iRow, iCol - 1).UserData
                        Dim lAreaID As Integer = grdAreas.GetCellRange(iRow, iCol, iRow, iCol).UserData
                        AssignArea(lPAssignmentID, lAreaID)
                        UpdateDateAssignedCol(lPAssignmentID, 0, lAreaID)
                        SetupgrdAreas()
                    End If
                End If
                ' Together with Next, this advances iCol by two, so only the description columns
                ' 1, 3, 5, 7 and 9 are visited and each area is handled once.
                iCol = iCol + 1
            Next
        Next
    End Sub

    Private Sub pbAssignAll_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAssignAll.MouseEnter
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbAssign_B")
    End Sub

    Private Sub pbAssignAll_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAssignAll.MouseLeave
        pbAssignAll.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbAssign_G")
    End Sub

    ''' <summary>
    ''' Loads the room and common area forecast tables from the accounting date and shows them in
    ''' the report viewer.
    ''' </summary>
    Private Sub pbForecast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbForecast.Click
        Dim dStartDt As Date = Utility.AccountingTimeStamp().Date

        m_dtFC_Rooms = Business.Maintenance.MaintSixtyDayFC_Rooms(dStartDt)
        m_dtFC_Common = Business.Maintenance.MaintSixtyDayFC_CommonArea(dStartDt)

        RefreshReport()
    End Sub

    Private Sub pbForecast_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbForecast.MouseEnter
        pbForecast.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbForecast_B")
    End Sub

    Private Sub pbForecast_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbForecast.MouseLeave
        pbForecast.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbForecast_G")
    End Sub

    ''' <summary>
    ''' Loads the "PreMaintFC" report and sets five parameters for it plus five matching ones for
    ''' its PreMaintFC_Common.rpt subreport. It binds the rooms forecast to the report and the
    ''' common area forecast to the subreport, then shows the viewer and the close button in place
    ''' of GroupBox1.
    ''' </summary>
    Private Sub RefreshReport()
        Cursor.Current = Cursors.WaitCursor

        'Instantiate a ReportDocument object.
        m_rpt = ReportFactory.Get("PreMaintFC", False, False)

        Dim alParams As New ParameterFields
        Dim hotelNameParam As New ParameterField
        Dim dateParam As New ParameterField
        Dim empNameParam As New ParameterField
        Dim sectionNameParam As New ParameterField
        Dim dateFormatParam As New ParameterField
        Dim hotelNameSubRptParam As New ParameterField
        Dim dateSubRptParam As New ParameterField
        Dim empNameSubRptParam As New ParameterField
        Dim sectionNameSubRptParam As New ParameterField
        Dim dateFormatSubRptParam As New ParameterField

        Dim hotelNameVal As New ParameterDiscreteValue
        Dim dateVal As New ParameterDiscreteValue
        Dim empNameVal As New ParameterDiscreteValue
        Dim sectionNameVal As New ParameterDiscreteValue
        Dim dateFormatVal As New ParameterDiscreteValue

        Dim hotelNameSubRptVal As New ParameterDiscreteValue
        Dim dateSubRptVal As New ParameterDiscreteValue
        Dim empNameSubRptVal As New ParameterDiscreteValue
        Dim sectionNameSubRptVal As New ParameterDiscreteValue
        Dim dateFormatSubRptVal As New ParameterDiscreteValue

        Dim strScratchPad As String

        hotelNameParam.ParameterFieldName = "HotelName"
        dateParam.ParameterFieldName = "StartDate"
        empNameParam.ParameterFieldName = "Clerk"
        sectionNameParam.ParameterFieldName = "ReportLocation"
        dateFormatParam.ParameterFieldName = "DateFormat"

        hotelNameSubRptParam.ParameterFieldName = "HotelName"
        dateSubRptParam.ParameterFieldName = "StartDate"
        empNameSubRptParam.ParameterFieldName = "Clerk"
        sectionNameSubRptParam.ParameterFieldName = "ReportLocation"
        ' The subreport's date-format parameter has its own name, DateFormatCA, while the other
        ' four keep the main report's names.
        dateFormatSubRptParam.ParameterFieldName = "DateFormatCA"

        hotelNameVal.Value = Utility.GetHotelName & " " & Globals.VM_Date._Now
        dateVal.Value = Utility.AccountingTimeStamp.ToShortDateString
        empNameVal.Value = Globals.VM_EmpLogIn.EmpLogIn

        ' The translated section title is used when the lookup returns text, otherwise the literal
        ' MAINTENANCE; the same value goes to the subreport.
        strScratchPad = Globals.Translate.TranslatePhrase(Nothing, "sRep_MAINTENANCE")
        If Len(strScratchPad) > 0 Then
            sectionNameVal.Value = strScratchPad
        Else
            sectionNameVal.Value = "MAINTENANCE"
        End If

        dateFormatVal.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat

        hotelNameSubRptVal.Value = Utility.GetHotelName & " " & Globals.VM_Date._Now
        dateSubRptVal.Value = Utility.AccountingTimeStamp.ToShortDateString
        empNameSubRptVal.Value = Globals.VM_EmpLogIn.EmpLogIn

        If Len(strScratchPad) > 0 Then
            sectionNameSubRptVal.Value = strScratchPad
        Else
            sectionNameSubRptVal.Value = "MAINTENANCE"
        End If

        dateFormatSubRptVal.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat

        hotelNameParam.CurrentValues.Add(hotelNameVal)
        dateParam.CurrentValues.Add(dateVal)
        empNameParam.CurrentValues.Add(empNameVal)
        sectionNameParam.CurrentValues.Add(sectionNameVal)
        dateFormatParam.CurrentValues.Add(dateFormatVal)

        hotelNameSubRptParam.CurrentValues.Add(hotelNameSubRptVal)
        dateSubRptParam.CurrentValues.Add(dateSubRptVal)
        empNameSubRptParam.CurrentValues.Add(empNameSubRptVal)
        sectionNameSubRptParam.CurrentValues.Add(sectionNameSubRptVal)
        dateFormatSubRptParam.CurrentValues.Add(dateFormatSubRptVal)

        ' Setting ReportName directs these five parameters to the subreport instead of the main
        ' report.
        hotelNameSubRptParam.ReportName = "PreMaintFC_Common.rpt"
        dateSubRptParam.ReportName = "PreMaintFC_Common.rpt"
        empNameSubRptParam.ReportName = "PreMaintFC_Common.rpt"
        sectionNameSubRptParam.ReportName = "PreMaintFC_Common.rpt"
        dateFormatSubRptParam.ReportName = "PreMaintFC_Common.rpt"

        alParams.Add(hotelNameParam)
        alParams.Add(dateParam)
        alParams.Add(empNameParam)
        alParams.Add(sectionNameParam)
        alParams.Add(dateFormatParam)

        alParams.Add(hotelNameSubRptParam)
        alParams.Add(dateSubRptParam)
        alParams.Add(empNameSubRptParam)
        alParams.Add(sectionNameSubRptParam)
        alParams.Add(dateFormatSubRptParam)

        ' The assignment controls are hidden and disabled while the report is shown;
        ' pbRepClose_Click brings them back.
        GroupBox1.Visible = False
        GroupBox1.Enabled = False

        ' Resize
        m_CrystalViewer.Location = New System.Drawing.Point(26, 18)
        m_CrystalViewer.Size = New System.Drawing.Size(860, 550)

        m_rpt.SetDataSource(m_dtFC_Rooms)
        m_rpt.OpenSubreport("PreMaintFC_Common.rpt").SetDataSource(m_dtFC_Common)

        m_CrystalViewer.ParameterFieldInfo = alParams
        m_CrystalViewer.ReportSource = m_rpt

        m_CrystalViewer.ShowFirstPage()
        m_CrystalViewer.Zoom(1)
        m_CrystalViewer.Enabled = True
        m_CrystalViewer.Visible = True
        m_CrystalViewer.BringToFront()

        pbRepClose.Location = New System.Drawing.Point(432, 580)
        pbRepClose.Enabled = True
        pbRepClose.Visible = True

        ' Lets the viewer paint before the cursor is restored.
        Application.DoEvents()
        Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Positions the calendar next to the clicked button and toggles it. When shown, it is preset
    ''' from the text box; if the text cannot be parsed, the calendar falls back to the accounting
    ''' date and the text is overwritten with that date.
    ''' </summary>
    Private Sub pbCalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCalStart.Click
        Using calcPos As New BelroVan.Business.CalendarPositionCalculator(CType(sender, Control), CType(Cal1, Control))
            Cal1.Top = calcPos.GetTop()
            Cal1.Left = calcPos.GetLeft()
        End Using
        ' Next three lines to toggle show
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled
        If Cal1.Visible Then
            If Len(Trim(txtDateToAssign.Text)) > 0 Then
                Try
                    Cal1.SetDate(CType(Trim(txtDateToAssign.Text), Date))
                Catch ex As Exception
                    Cal1.SetDate(Utility.AccountingTimeStamp)
                    txtDateToAssign.Text = Utility.AccountingTimeStamp.ToShortDateString
                End Try
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp)
            End If
            Cal1.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Handles DateSelected, so only a date picked by the user writes the text box and closes the
    ''' calendar. The grids are not refreshed until pbRefresh_Click runs.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        txtDateToAssign.Text = e.Start.ToShortDateString
        Cal1.Visible = False
        Cal1.Enabled = False
    End Sub

    ''' <summary>
    ''' Reloads and redraws whenever the form raises Enter, so the grids reflect the current data.
    ''' </summary>
    Private Sub frmManPreMai_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        pbRefresh_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Undoes RefreshReport: hides the close button and viewer, detaches the report and parameters,
    ''' drops the report and forecast tables, and shows the assignment controls again.
    ''' pbForecast_Click reloads both tables before the next report.
    ''' </summary>
    Private Sub pbRepClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRepClose.Click
        pbRepClose.Enabled = False
        pbRepClose.Visible = False
        m_CrystalViewer.ReportSource = Nothing
        m_CrystalViewer.ParameterFieldInfo = Nothing
        m_CrystalViewer.SendToBack()
        m_CrystalViewer.Visible = False
        m_CrystalViewer.Enabled = False
        m_rpt = Nothing
        m_dtFC_Common = Nothing
        m_dtFC_Rooms = Nothing

        GroupBox1.Visible = True
        GroupBox1.Enabled = True
        GroupBox1.BringToFront()
    End Sub


End Class
