Imports BelroVan.Business

''' <summary>
''' The reservation search of the front office (an MDI child). The guests' folios are found by
''' last name (all when empty), confirmation number or room. A double-click on a row hands its
''' reservation and guest to the front office (SelectSearchID) and asks it to show the
''' reservation (CloseMDIChild).
''' </summary>
Public Class frmFroResResSea

    Public Event CloseMDIChild(ByVal sender As Object, ByVal e As EventArgs)
    Public Event SelectSearchID(ByVal sender As Object, ByVal e As SelectSearchIDEventArgs)

    Public m_sMsg_LAST_NAME As String = "LAST NAME"
    Public m_sMsg_CONF As String = "CONF #"
    Public m_sMsg_ROOM As String = "ROOM"

    ''' <summary>The columns of the search kept out of sight; ResID and GuestHistoryID are read from them.</summary>
    Private ReadOnly msHidden() As String = {"ResSubFolioID", "GuestHistoryID", "RoomID", "Comments", "InternalComment", "DoNotDisturb", "MultiRoomRes", "SHARE"}

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
        cboSearch.Items.AddRange(New Object() {m_sMsg_LAST_NAME, m_sMsg_CONF, m_sMsg_ROOM})
        cboSearch.SelectedIndex = 0
    End Sub

    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As System.EventArgs)
        RaiseEvent CloseMDIChild(Me, e)
    End Sub

    Protected Overridable Sub SelectSearchRaiseEvent(ByVal e As SelectSearchIDEventArgs)
        RaiseEvent SelectSearchID(Me, e)
    End Sub

    ''' <summary>Runs the search for the current inputs. A confirmation number that is not a number finds nothing.</summary>
    Public Sub GetSearchResult()
        Dim ds As DataSet = Nothing
        Try
            Cursor.Current = Cursors.WaitCursor
            Select Case cboSearch.SelectedIndex
                Case 1
                    If IsNumeric(Trim(txtSearch.Text)) Then ds = Reservation.GetGuestReservationsByResID(CInt(Trim(txtSearch.Text)))
                Case 2
                    ds = Reservation.GetGuestReservationsByRoomNumber(Trim(txtSearch.Text), "")
                Case Else
                    ds = Reservation.GetGuestReservationsByLName(Trim(txtSearch.Text), "")
            End Select
            grdSearch.DataSource = If(ds Is Nothing, Nothing, ds.Tables(0))
            For Each sCol As String In msHidden
                If grdSearch.Columns.Contains(sCol) Then grdSearch.Columns(sCol).Visible = False
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        GetSearchResult()
    End Sub

    Private Sub grdSearch_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdSearch.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Dim dr As DataRowView = CType(grdSearch.Rows(e.RowIndex).DataBoundItem, DataRowView)
        Dim args As New SelectSearchIDEventArgs
        args.ResID = CInt(dr("ResID"))
        args.GuestHistoryID = CInt(dr("GuestHistoryID"))
        SelectSearchRaiseEvent(args)
        ChildFormRaiseEvent(New EventArgs)
    End Sub

End Class
