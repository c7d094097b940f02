Imports BelroVan.Business

''' <summary>
''' Booking of the front office (an MDI child): for the stay from BeginDate for the chosen
''' nights, one line a room type with the rooms of it free for every night of the stay. A
''' double-click on a type with a room free books it: LoadMDIChild hands the stay, the type and
''' the guests to the front office, which opens a new reservation.
''' </summary>
Public Class frmFroResBook

    Public Event LoadMDIChild(ByVal sender As Object, ByVal e As MDIChildEventArgs)

    Public m_sMsg_ROOMS_FREE As String = "ROOMS FREE"
    Public m_sMsg_No_Room_Free As String = "No room of this type is free for the whole stay."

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

    ''' <summary>The arrival date; setting it reads the grid again.</summary>
    Public Property BeginDate As Date
        Get
            Return mdBegin
        End Get
        Set(ByVal value As Date)
            mdBegin = value.Date
            txtDate.Text = mdBegin.ToShortDateString
            FillGrid()
        End Set
    End Property

    Private Sub FillGrid()
        Try
            If marrRoomTypes Is Nothing Then marrRoomTypes = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "RoomType", True)
            grdMain.Rows.Clear()
            grdMain.Columns.Clear()
            grdMain.Columns.Add("Free", m_sMsg_ROOMS_FREE)
            grdMain.Columns(0).Width = 120
            Dim dDepart As Date = mdBegin.AddDays(CInt(nudNights.Value))
            For Each ca As ComboArray In marrRoomTypes
                Dim iRow As Integer = grdMain.Rows.Add()
                grdMain.Rows(iRow).HeaderCell.Value = ca.Description
                grdMain.Rows(iRow).Tag = ca
                Dim iFree As Integer = Reservation.GetNumRoomsAvail(mdBegin, dDepart, CInt(ca.ID), 0)
                grdMain.Rows(iRow).Cells(0).Value = iFree
                If iFree = 0 Then grdMain.Rows(iRow).Cells(0).Style.BackColor = Color.MistyRose
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub nudNights_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudNights.ValueChanged
        FillGrid()
    End Sub

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        BeginDate = mdBegin.AddDays(-1)
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        BeginDate = mdBegin.AddDays(1)
    End Sub

    Private Sub txtDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate.Validated
        If IsDate(txtDate.Text) AndAlso CDate(txtDate.Text).Date <> mdBegin Then
            BeginDate = CDate(txtDate.Text)
        Else
            txtDate.Text = mdBegin.ToShortDateString
        End If
    End Sub

    Private Sub grdMain_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdMain.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        If CInt(grdMain.Rows(e.RowIndex).Cells(0).Value) < 1 Then
            MsgBox(m_sMsg_No_Room_Free)
            Exit Sub
        End If
        Dim ca As ComboArray = CType(grdMain.Rows(e.RowIndex).Tag, ComboArray)
        Dim args As New MDIChildEventArgs
        args.FrmIndex = FrontOffice.Reservation
        args.BeginDate = mdBegin
        args.EndDate = mdBegin.AddDays(CInt(nudNights.Value))
        args.RoomTypeID = CInt(ca.ID)
        args.RoomType = ca.Description
        args.Persons = CInt(nudAdults.Value)
        args.Children = CInt(nudChildren.Value)
        Try
            ChildFormRaiseEvent(args)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
