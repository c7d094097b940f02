' Draws a front-office room chart and lets a double-click open or book a reservation. FillChart
' clears the grid, adds one column per night from mdBegin, loads the rooms of miRoomTypeID as rows
' and paints each overlapping reservation onto its room's nights. BeginDate, the prev/next
' buttons, the date box and the type combo all change mdBegin or miRoomTypeID and then refill.
' mbLoading stops the combo handler from refilling while code, not the clerk, changes the
' selection. The double-click packs either a ResID or a room and night into MDIChildEventArgs and
' raises LoadMDIChild.
Imports System.Data.SqlClient
Imports BelroVan.Business

''' <summary>
''' The room chart of the front office (an MDI child): one line a room of the chosen type (all
''' types when none), one column a night from BeginDate; a night a reservation holds the room
''' shows the guest (held or guaranteed in blue, in the house in green). A double-click on a
''' reservation opens it; on a free night, unless ReadOnlyMode, it books that room for that
''' night. Both go through LoadMDIChild to the front office.
''' </summary>
Public Class frmFroResResRoo

    Public Event LoadMDIChild(ByVal sender As Object, ByVal e As MDIChildEventArgs)

    Private Const Nights As Integer = 14

    Public Property ReadOnlyMode As Boolean

    ''' <summary>
    ''' Only ever set to a date with no time part, so the day comparisons in FillChart and
    ''' txtDate_Validated compare midnights.
    ''' </summary>
    Private mdBegin As Date = Date.Today
    Private miRoomTypeID As Integer
    ''' <summary>
    ''' True while code sets the combo's data or selection, so cboRoomType_SelectedIndexChanged
    ''' returns without refilling.
    ''' </summary>
    Private mbLoading As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
        mbLoading = True
        Dim arr As ArrayList = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "RoomType", True)
        ' Entry 0 at the top stands for all types and matches the "@T = 0" branch of the room
        ' query.
        arr.Insert(0, New ComboArray("", 0))
        cboRoomType.DataSource = arr
        cboRoomType.DisplayMember = "Description"
        cboRoomType.ValueMember = "ID"
        mbLoading = False
    End Sub

    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
        RaiseEvent LoadMDIChild(Me, e)
    End Sub

    ''' <summary>The first night shown; setting it reads the chart again.</summary>
    Public Property BeginDate As Date
        Get
            Return mdBegin
        End Get
        Set(ByVal value As Date)
            mdBegin = value.Date
            txtDate.Text = mdBegin.ToShortDateString
            FillChart()
        End Set
    End Property

    ''' <summary>The room type shown; 0 for every type.</summary>
    Public Property TypeRoomID As Integer
        Get
            Return miRoomTypeID
        End Get
        Set(ByVal value As Integer)
            miRoomTypeID = value
            ' Sets the combo under mbLoading, so no refill happens here; callers such as
            ' RoomChart_From_RES call FillChart themselves.
            mbLoading = True
            cboRoomType.SelectedValue = value
            mbLoading = False
        End Set
    End Property

    ''' <summary>Shows the chart of the room type of the reservation the front office has open.</summary>
    Public Sub RoomChart_From_RES(ByVal iRoomTypeID As Integer)
        TypeRoomID = iRoomTypeID
        FillChart()
    End Sub

    Private Sub FillChart()
        Try
            grdMain.Rows.Clear()
            grdMain.Columns.Clear()
            For i As Integer = 0 To Nights - 1
                grdMain.Columns.Add("N" & i, mdBegin.AddDays(i).ToString("ddd M/d"))
                grdMain.Columns(i).Width = 76
                grdMain.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            Dim dtRooms As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(
                "SELECT RoomID, RoomNumber, RoomTypeID FROM Room WHERE (@T = 0 OR RoomTypeID = @T) ORDER BY RoomNumber",
                New SqlParameter() {New SqlParameter("@T", miRoomTypeID)}, "Room")
            ' A stay overlaps the window when it arrives before @End and leaves after @Begin: with
            ' the window 1–15 Mar, a stay of 28 Feb–2 Mar is included.
            Dim dtRes As DataTable = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(
                "SELECT R.ResID, R.RoomID, R.ArrivalDate, R.DepartureDate, R.ResStatusID, G.LastName FROM Reservation R " &
                "LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID WHERE R.RoomID IS NOT NULL AND R.ResStatusID IN (@In, @Gtd, @Hold) " &
                "AND CONVERT(date, R.ArrivalDate) < CONVERT(date, @End) AND CONVERT(date, R.DepartureDate) > CONVERT(date, @Begin)",
                New SqlParameter() {New SqlParameter("@In", CInt(ReservationStatus.CheckedIn)), New SqlParameter("@Gtd", CInt(ReservationStatus.Guaranteed)),
                                    New SqlParameter("@Hold", CInt(ReservationStatus.Hold)), New SqlParameter("@Begin", mdBegin),
                                    New SqlParameter("@End", mdBegin.AddDays(Nights))}, "Reservation")
            ' RoomID to grid row, so each reservation finds its room's row.
            Dim rowOf As New Dictionary(Of Integer, Integer)
            For Each dr As DataRow In dtRooms.Rows
                Dim iRow As Integer = grdMain.Rows.Add()
                grdMain.Rows(iRow).HeaderCell.Value = CStr(dr("RoomNumber"))
                ' The row keeps its room record; the double-click reads RoomID and RoomTypeID from
                ' it to book a free night.
                grdMain.Rows(iRow).Tag = dr
                rowOf(CInt(dr("RoomID"))) = iRow
            Next
            For Each dr As DataRow In dtRes.Rows
                Dim iRow As Integer
                ' Reservations for rooms not in the chart, such as rooms of another type, are
                ' skipped.
                If Not rowOf.TryGetValue(CInt(dr("RoomID")), iRow) Then Continue For
                For i As Integer = 0 To Nights - 1
                    Dim d As Date = mdBegin.AddDays(i)
                    ' A night counts from arrival up to the night before departure: arrival 2 Mar
                    ' and departure 4 Mar fill the 2 and 3 Mar columns only.
                    If d < CDate(dr("ArrivalDate")).Date OrElse d >= CDate(dr("DepartureDate")).Date Then Continue For
                    With grdMain.Rows(iRow).Cells(i)
                        ' Appending "" turns a null last name from the LEFT JOIN into an empty
                        ' string.
                        .Value = CStr(dr("LastName") & "")
                        ' A cell with a Tag is occupied; the double-click opens this ResID instead
                        ' of booking.
                        .Tag = dr("ResID")
                        .Style.BackColor = If(CInt(dr("ResStatusID")) = ReservationStatus.CheckedIn, Color.LightGreen, Color.LightSkyBlue)
                    End With
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboRoomType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRoomType.SelectedIndexChanged
        If mbLoading OrElse cboRoomType.SelectedIndex < 0 Then Exit Sub
        miRoomTypeID = CInt(cboRoomType.SelectedValue)
        FillChart()
    End Sub

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        ' The BeginDate setter refills the chart before the new start is copied into
        ' gdatRoomChartBegin.
        BeginDate = mdBegin.AddDays(-Nights)
        gdatRoomChartBegin = mdBegin
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        BeginDate = mdBegin.AddDays(Nights)
        gdatRoomChartBegin = mdBegin
    End Sub

    Private Sub txtDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate.Validated
        ' An invalid or unchanged date reloads nothing and puts back the current start date.
        If IsDate(txtDate.Text) AndAlso CDate(txtDate.Text).Date <> mdBegin Then
            BeginDate = CDate(txtDate.Text)
            gdatRoomChartBegin = mdBegin
        Else
            txtDate.Text = mdBegin.ToShortDateString
        End If
    End Sub

    Private Sub grdMain_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdMain.CellDoubleClick
        ' A click on a header cell gives index -1 and is ignored.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        Dim cell As DataGridViewCell = grdMain.Rows(e.RowIndex).Cells(e.ColumnIndex)
        Dim drRoom As DataRow = CType(grdMain.Rows(e.RowIndex).Tag, DataRow)
        Dim args As New MDIChildEventArgs
        args.FrmIndex = FrontOffice.Reservation
        args.ReadOnlyMode = ReadOnlyMode
        If cell.Tag IsNot Nothing Then
            args.ResID = CInt(cell.Tag)
        Else
            If ReadOnlyMode Then Exit Sub
            ' Books one night: column 3 with BeginDate 1 Mar gives 4 Mar to 5 Mar.
            args.BeginDate = mdBegin.AddDays(e.ColumnIndex)
            args.EndDate = args.BeginDate.AddDays(1)
            args.RoomTypeID = CInt(drRoom("RoomTypeID"))
            args.RoomID = CInt(drRoom("RoomID"))
        End If
        Try
            ChildFormRaiseEvent(args)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
