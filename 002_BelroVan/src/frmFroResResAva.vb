Imports BelroVan.Business

''' <summary>
''' Room availability of the front office (an MDI child): one line a room type, one column a
''' night from BeginDate, each cell the rooms of the type still free that night. Unless
''' ReadOnlyMode, a double-click books that type for that night: LoadMDIChild hands the dates
''' and type to the front office, which opens a new reservation (or the group screen when the
''' grid was opened from it, Mode).
''' </summary>
Public Class frmFroResResAva

    Public Event LoadMDIChild(ByVal sender As Object, ByVal e As MDIChildEventArgs)

    Private Const Nights As Integer = 14

    ''' <summary>Shared: the front office sets it through the class before the grid is refreshed.</summary>
    Public Shared Property ReadOnlyMode As Boolean

    ''' <summary>The front office mode the grid was opened from.</summary>
    Friend Property Mode As FrontOffice = FrontOffice.Availability

    Private mdBegin As Date = Date.Today
    Private marrRoomTypes As ArrayList

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
    End Sub

    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
        RaiseEvent LoadMDIChild(Me, e)
    End Sub

    Public Property BeginDate As Date
        Get
            Return mdBegin
        End Get
        Set(ByVal value As Date)
            mdBegin = value.Date
            txtDate.Text = mdBegin.ToShortDateString
        End Set
    End Property

    ''' <summary>Reads the availability again from BeginDate.</summary>
    Public Sub RefreshGrid()
        Try
            Cursor.Current = Cursors.WaitCursor
            If marrRoomTypes Is Nothing Then marrRoomTypes = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "RoomType", True)
            grdMain.Rows.Clear()
            grdMain.Columns.Clear()
            For i As Integer = 0 To Nights - 1
                grdMain.Columns.Add("N" & i, mdBegin.AddDays(i).ToString("ddd M/d"))
                grdMain.Columns(i).Width = 60
                grdMain.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            For Each ca As ComboArray In marrRoomTypes
                Dim iRow As Integer = grdMain.Rows.Add()
                grdMain.Rows(iRow).HeaderCell.Value = ca.Description
                grdMain.Rows(iRow).Tag = ca
                For i As Integer = 0 To Nights - 1
                    Dim d As Date = mdBegin.AddDays(i)
                    Dim iFree As Integer = Reservation.GetNumRoomsAvail(d, d.AddDays(1), CInt(ca.ID), 0)
                    grdMain.Rows(iRow).Cells(i).Value = iFree
                    If iFree = 0 Then grdMain.Rows(iRow).Cells(i).Style.BackColor = Color.MistyRose
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        BeginDate = mdBegin.AddDays(-Nights)
        RefreshGrid()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        BeginDate = mdBegin.AddDays(Nights)
        RefreshGrid()
    End Sub

    Private Sub txtDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate.Validated
        If IsDate(txtDate.Text) AndAlso CDate(txtDate.Text).Date <> mdBegin Then
            BeginDate = CDate(txtDate.Text)
            RefreshGrid()
        Else
            txtDate.Text = mdBegin.ToShortDateString
        End If
    End Sub

    Private Sub grdMain_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdMain.CellDoubleClick
        If ReadOnlyMode OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        Dim ca As ComboArray = CType(grdMain.Rows(e.RowIndex).Tag, ComboArray)
        Dim args As New MDIChildEventArgs
        args.FrmIndex = If(Mode = FrontOffice.Group, FrontOffice.Group, FrontOffice.Reservation)
        args.BeginDate = mdBegin.AddDays(e.ColumnIndex)
        args.EndDate = args.BeginDate.AddDays(1)
        args.RoomTypeID = CInt(ca.ID)
        args.RoomType = ca.Description
        Try
            ChildFormRaiseEvent(args)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
