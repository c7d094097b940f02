' Loads, when the form is built, every reservation whose status is guaranteed or on hold and whose
' arrival date is on or before the accounting date, and shows the result in a grid. The
' constructor runs in a fixed order: the designer components are built, the form is translated,
' the query runs, and SetupGrid sets the captions. SetupGrid and the double-click handler both
' address columns by position, so they depend on the SELECT column order. A double-click locks the
' chosen reservation and raises LoadRes with its IDs and folio.
Imports System.Data.SqlClient
Imports BelroVan.Business

''' <summary>
''' The night audit's no-show list: the reservations due to arrive by the accounting date that are
''' still guaranteed or on hold. A double-click opens the reservation (LoadRes) once it is locked.
''' </summary>
Public Class frmAccNig_NoShows
    ''' <summary>
    ''' These public texts are read when used, as grid captions in SetupGrid or in the lock message
    ''' on double-click.
    ''' </summary>
    Public m_sMsg_ROOM As String = "ROOM"
    Public m_sMsg_FOL As String = "FOL"
    Public m_sMsg_GUEST_NAME As String = "GUEST NAME"
    Public m_sMsg_ARRIVED_ON As String = "ARRIVES ON"
    Public m_sMsg_DEPARTS_ON As String = "DEPARTS ON"
    Public m_sMsg_STATUS As String = "STATUS"
    Public m_sMsg_Reservation_is_currently_being_updated_by As String = "Reservation is currently being updated by"
    Public m_sMsg_Cannot_retrieve_at_this_time As String = ". Cannot retrieve at this time!"

    Public Delegate Sub LoadReservation(ByVal sender As Object, ByVal e As ResEventArgs)
    Public Event LoadRes As LoadReservation

    ''' <summary>
    ''' RaiseEvent does nothing when no handler is attached, so a double-click on an unwatched form
    ''' only takes the lock.
    ''' </summary>
    Protected Overridable Sub sbLoadRes(ByVal e As ResEventArgs)
        RaiseEvent LoadRes(Me, e)
    End Sub

    ' Columns 0 and 1 (reservation and guest history IDs) stay hidden; the double-click reads them.
    Private Const NO_SHOW_SQL As String =
        "SELECT r.ResID, r.GuestHistoryID, rm.RoomNumber AS Room, sf.FolioNumber AS Folio, " &
        "ISNULL(g.LastName, '') + CASE WHEN ISNULL(g.FirstName, '') = '' THEN '' ELSE ', ' + g.FirstName END AS GuestName, r.ArrivalDate, r.DepartureDate, " &
        "ISNULL(s.Description, '') AS Status " &
        "FROM Reservation r LEFT JOIN Room rm ON rm.RoomID = r.RoomID LEFT JOIN GuestHistory g ON g.GuestHistoryID = r.GuestHistoryID " &
        "LEFT JOIN ReservationSubFolio sf ON sf.ResID = r.ResID AND sf.FolioNumber = 'A' " &
        "LEFT JOIN ResStatus s ON s.ResStatusID = r.ResStatusID " &
        "WHERE r.ResStatusID IN (@Gtd, @Hold) AND CONVERT(date, r.ArrivalDate) <= CONVERT(date, @Date) ORDER BY r.ArrivalDate, rm.RoomNumber"

    ''' <summary>
    ''' Bound as the grid's data source, so grid column indexes follow the SELECT order.
    ''' </summary>
    Private mdtNoShows As DataTable

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Globals.Translate.TranslateForm(Me)

        MyFormNew()

    End Sub

    Private Sub MyFormNew()
        ' Only dates are compared: a guaranteed stay that was due yesterday and was never checked
        ' in is listed. LEFT JOINs keep rows that have no room or no 'A' subfolio, which then show
        ' blank cells.
        mdtNoShows = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(NO_SHOW_SQL,
            {New SqlParameter("@Gtd", CInt(ReservationStatus.Guaranteed)), New SqlParameter("@Hold", CInt(ReservationStatus.Hold)),
             New SqlParameter("@Date", Utility.AccountingTimeStamp().Date)}, "NoShows")

        grdNoShows.DataSource = mdtNoShows
        SetupGrid()
    End Sub

    Private Sub SetupGrid()
        grdNoShows.Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
        grdNoShows.Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
        grdNoShows.Styles.EmptyArea.BackColor = Utility.GridCellBkgrColor
        grdNoShows.BackColor = Utility.GridBkgrColor
        grdNoShows.ForeColor = Utility.GridTextColor

        ' Indexes: 0 ResID, 1 GuestHistoryID, 2 Room, 3 Folio, 4 GuestName, 5 Arrival, 6
        ' Departure, 7 Status. Reordering the query breaks these lines and the double-click
        ' handler.
        grdNoShows.Cols(0).Visible = False
        grdNoShows.Cols(1).Visible = False
        grdNoShows.Cols(2).Caption = m_sMsg_ROOM
        grdNoShows.Cols(2).Width = 60
        grdNoShows.Cols(3).Caption = m_sMsg_FOL
        grdNoShows.Cols(3).Width = 40
        grdNoShows.Cols(4).Caption = m_sMsg_GUEST_NAME
        grdNoShows.Cols(4).Width = 260
        grdNoShows.Cols(5).Caption = m_sMsg_ARRIVED_ON
        grdNoShows.Cols(5).Width = 110
        grdNoShows.Cols(5).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdNoShows.Cols(6).Caption = m_sMsg_DEPARTS_ON
        grdNoShows.Cols(6).Width = 110
        grdNoShows.Cols(6).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
        grdNoShows.Cols(7).Caption = m_sMsg_STATUS
        grdNoShows.Cols(7).Width = 140
    End Sub

    ''' <summary>The stay is handed to LoadRes only after the lock is granted, otherwise the user is told who holds it.</summary>
    Private Sub grdNoShows_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdNoShows.DoubleClick
        Dim iRow As Integer = grdNoShows.Row
        ' A double-click on a header row, which is below Rows.Fixed, is ignored.
        If iRow < grdNoShows.Rows.Fixed Then Exit Sub
        Dim iResID As Integer = CInt(grdNoShows.Item(iRow, 0))
        ' Appending "" turns a missing folio into an empty string, so CStr does not fail on
        ' DBNull.
        Dim sFolio As String = CStr(grdNoShows.Item(iRow, 3) & "")
        If Reservation.GetReservationLock(iResID, sFolio, CentralResType.None) Then
            Dim evt As New ResEventArgs
            evt.ResID = iResID
            evt.GuestHistoryID = CInt(grdNoShows.Item(iRow, 1))
            evt.FolioNum = sFolio
            sbLoadRes(evt)
        Else
            ' The message reads as the prefix, a space, the lock holder returned by
            ' ReservationLocked, and then the suffix, which starts with its own period.
            MsgBox(m_sMsg_Reservation_is_currently_being_updated_by & " " & Reservation.ReservationLocked(iResID) & m_sMsg_Cannot_retrieve_at_this_time)
        End If
    End Sub

End Class
