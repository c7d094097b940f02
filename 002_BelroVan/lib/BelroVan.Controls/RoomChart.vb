' Draws a grid of rooms against consecutive nights and lets a detail form take a room off a
' reservation with the Delete key. RefreshGrid keeps the date window, the room filters and the
' marked reservation in fields. FillGrid then rebuilds the columns and rows from two queries and
' paints each occupied night. The same fields let the key handler redraw the same view after it
' changes data. Each reservation cell carries its ResID in Tag, and that is the only link the
' handler uses back to the database.
Imports BelroVan.Business

''' <summary>
''' The room chart: one line a room, one column a night from the begin date; a night a
''' reservation holds the room shows the guest's name (guaranteed or held arrivals in blue,
''' guests in the house in green). RefreshGrid reads it again. In DetailForm mode, unless
''' ReadOnlyMode, Delete on a guaranteed or held reservation takes its room off it, and
''' DataChanged tells the form.
''' </summary>
Public Class RoomChart
    Inherits UserControl

    Public Enum RoomChartMode
        Normal = 0
        DetailForm = 1
    End Enum

    ''' <summary>
    ''' Raised only by Chart_KeyDown, after the room has been taken off the reservation and the grid
    ''' has been refilled, so handlers see the updated chart.
    ''' </summary>
    Public Event DataChanged As EventHandler

    Private Const Nights As Integer = 14

    ''' <summary>
    ''' These fields hold the last RefreshGrid arguments, so FillGrid can rebuild the same view on
    ''' its own after a Delete.
    ''' </summary>
    Private meMode As RoomChartMode = RoomChartMode.Normal
    Private miEmpID As Integer
    Private mbReadOnly As Boolean
    Private mdBegin As Date = Date.Today
    Private mdEnd As Date
    Private miRoomTypeID As Integer
    Private msRoomNum As String = ""
    Private miResID As Integer

    Private ReadOnly grdChart As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
                                                        .AllowUserToResizeRows = False, .SelectionMode = DataGridViewSelectionMode.CellSelect, .MultiSelect = False,
                                                        .RowHeadersWidth = 60, .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize}

    Public Sub New()
        MyBase.New()
        Size = New Size(416, 551)
        Controls.Add(grdChart)
        AddHandler grdChart.KeyDown, AddressOf Chart_KeyDown
    End Sub

    Public Property Mode As RoomChartMode
        Get
            Return meMode
        End Get
        Set(ByVal value As RoomChartMode)
            meMode = value
        End Set
    End Property

    Public Property EmpID As Integer
        Get
            Return miEmpID
        End Get
        Set(ByVal value As Integer)
            miEmpID = value
        End Set
    End Property

    Public Property ReadOnlyMode As Boolean
        Get
            Return mbReadOnly
        End Get
        Set(ByVal value As Boolean)
            mbReadOnly = value
        End Set
    End Property

    ''' <summary>
    ''' Shows the nights from datBegin to datEnd (14 nights when datEnd is not after datBegin),
    ''' the rooms of type iRoomTypeID (all when 0) or only room sRoomNum, marking reservation iResID.
    ''' </summary>
    Public Sub RefreshGrid(ByVal datBegin As Date, ByVal iRoomTypeID As Integer, Optional ByVal datEnd As Date = Nothing, Optional ByVal sRoomNum As String = "", Optional ByVal iResID As Integer = 0)
        mdBegin = datBegin.Date
        ' A Date parameter left as Nothing is 1/1/0001 and is never after mdBegin, so it gives a
        ' 14-night window. A datEnd equal to datBegin does too, so a one-night window cannot be
        ' asked for. Example: begin 3/1 with no end gives an end of 3/14.
        mdEnd = If(datEnd.Date > mdBegin, datEnd.Date, mdBegin.AddDays(Nights - 1))
        miRoomTypeID = iRoomTypeID
        ' A Nothing room number becomes "", which the room query's @Num = '' test reads as every
        ' room.
        msRoomNum = If(sRoomNum, "")
        miResID = iResID
        FillGrid()
    End Sub

    Private Sub FillGrid()
        ' The grid is cleared before the early exit, so an aborted fill leaves it empty rather
        ' than stale.
        grdChart.Rows.Clear()
        grdChart.Columns.Clear()
        If DesignTimeWorkaround.shouldExitConstructor Then Exit Sub

        ' Both dates are midnight, so TotalDays is whole; the +1 makes the range inclusive.
        ' Example: 3/1 to 3/14 gives 13 + 1 = 14 columns.
        Dim iDays As Integer = CInt((mdEnd - mdBegin).TotalDays) + 1
        For i As Integer = 0 To iDays - 1
            Dim d As Date = mdBegin.AddDays(i)
            Dim col As New DataGridViewTextBoxColumn With {.HeaderText = d.ToString("ddd M/d"), .Width = 76, .SortMode = DataGridViewColumnSortMode.NotSortable}
            grdChart.Columns.Add(col)
        Next

        ' @Type = 0 drops the type filter and @Num = '' drops the number filter; the two filters
        ' combine.
        Dim dtRooms As DataTable = ControlData.Query("SELECT RoomID, RoomNumber FROM Room WHERE (@Type = 0 OR RoomTypeID = @Type) AND (@Num = '' OR RoomNumber = @Num) ORDER BY RoomNumber",
                                                     "Room", "@Type", miRoomTypeID, "@Num", msRoomNum)
        ' A reservation is read when one of its nights falls in the window: it arrives on or
        ' before the last shown night and leaves after the first. Only reservations with an
        ' assigned room and one of the three statuses are read. The LEFT JOIN keeps reservations
        ' without a guest record, and their names then show as "".
        Dim dtRes As DataTable = ControlData.Query("SELECT r.ResID, r.RoomID, r.ArrivalDate, r.DepartureDate, r.ResStatusID, g.LastName, g.FirstName FROM Reservation r " &
                                                   "LEFT JOIN GuestHistory g ON g.GuestHistoryID = r.GuestHistoryID " &
                                                   "WHERE r.RoomID IS NOT NULL AND r.ResStatusID IN (@In, @Gtd, @Hold) " &
                                                   "AND CONVERT(date, r.ArrivalDate) <= CONVERT(date, @End) AND CONVERT(date, r.DepartureDate) > CONVERT(date, @Begin)", "Reservation",
                                                   "@In", CInt(HotelStatus.ResStatus.CheckedIn), "@Gtd", CInt(HotelStatus.ResStatus.Guaranteed), "@Hold", CInt(HotelStatus.ResStatus.Hold),
                                                   "@Begin", mdBegin.ToString("yyyy-MM-dd"), "@End", mdEnd.ToString("yyyy-MM-dd"))
        ' Maps RoomID to grid row. Reservations for rooms that the filters left out find no entry
        ' and are skipped.
        Dim rowIndex As New Dictionary(Of Integer, Integer)
        For Each drRoom As DataRow In dtRooms.Rows
            Dim iRow As Integer = grdChart.Rows.Add()
            grdChart.Rows(iRow).HeaderCell.Value = CStr(drRoom("RoomNumber"))
            grdChart.Rows(iRow).Tag = drRoom("RoomID")
            rowIndex(CInt(drRoom("RoomID"))) = iRow
        Next
        For Each dr As DataRow In dtRes.Rows
            Dim iRow As Integer
            If Not rowIndex.TryGetValue(CInt(dr("RoomID")), iRow) Then Continue For
            Dim dArr As Date = CDate(dr("ArrivalDate")).Date
            Dim dDep As Date = CDate(dr("DepartureDate")).Date
            Dim bInHouse As Boolean = CInt(dr("ResStatusID")) = HotelStatus.ResStatus.CheckedIn
            Dim sName As String = CStr(If(IsDBNull(dr("LastName")), "", dr("LastName")))
            For i As Integer = 0 To iDays - 1
                Dim d As Date = mdBegin.AddDays(i)
                ' A night is occupied when arrival <= night < departure. Example: arrival 3/3 and
                ' departure 3/5 fill 3/3 and 3/4 but not 3/5.
                If d < dArr OrElse d >= dDep Then Continue For
                Dim cell As DataGridViewCell = grdChart.Rows(iRow).Cells(i)
                cell.Value = sName
                ' Chart_KeyDown reads this Tag; empty cells keep a Nothing Tag, and the handler
                ' ignores them.
                cell.Tag = dr("ResID")
                cell.ToolTipText = sName & ", " & CStr(If(IsDBNull(dr("FirstName")), "", dr("FirstName"))) & " " & dArr.ToShortDateString() & " - " & dDep.ToShortDateString()
                ' The marked reservation shows yellow whatever its status. When two reservations
                ' share a cell, the one later in the query result overwrites it.
                cell.Style.BackColor = If(CInt(dr("ResID")) = miResID, Color.Yellow, If(bInHouse, Color.LightGreen, Color.LightSkyBlue))
            Next
        Next
    End Sub

    Protected Overridable Sub OnDataChanged(ByVal e As EventArgs)
        RaiseEvent DataChanged(Me, e)
    End Sub

    Private Sub Chart_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode <> Keys.Delete OrElse meMode <> RoomChartMode.DetailForm OrElse mbReadOnly Then Exit Sub
        Dim cell As DataGridViewCell = grdChart.CurrentCell
        If cell Is Nothing OrElse cell.Tag Is Nothing Then Exit Sub
        ' The status is read again from the database instead of from the cell colour, so a
        ' reservation whose status changed since the last fill is checked against its current
        ' status.
        Dim oStatus As Object = ControlData.Scalar("SELECT ResStatusID FROM Reservation WHERE ResID = @ResID", "@ResID", CInt(cell.Tag))
        If oStatus Is Nothing OrElse (CInt(oStatus) <> HotelStatus.ResStatus.Guaranteed AndAlso CInt(oStatus) <> HotelStatus.ResStatus.Hold) Then Exit Sub
        Reservation.UpdateReservationRoomID(CInt(cell.Tag), Nothing)
        ' Marks the key as handled so the grid does no further work with it.
        e.Handled = True
        ' Refilling before raising DataChanged lets the form's handler see the freed nights.
        FillGrid()
        OnDataChanged(EventArgs.Empty)
    End Sub

End Class
