' Lets the user check out many reservations at once without printing folios, or pick one room from
' a list and hand its room number, folio and sub-folio back to the caller. On load the express
' checkout data is fetched twice: mdtECO feeds the grid through a filtered view, while DT keeps
' every row so that all sub-folios of a ticked reservation can be checked out. The radio buttons
' switch between the checkout grid and the room list and re-sort both sources, but only after
' bLoaded is set at the end of Load. A list pick fills RoomNum, FolioNum and SubFolioID before
' closing, and both close buttons reset them to empty and zero.
Imports BelroVan.Business
Public Class frmGenSearchECO


    ''' <summary>
    ''' The grid headers and prompts read these fields when they are used rather than when the form
    ''' is built, so a value assigned after construction still shows up.
    ''' </summary>
    Public m_sMsg_Check_Out As String = "Check Out"
    Public m_sMsg_Room_Num As String = "Room #"
    Public m_sMsg_Guest_Name As String = "Guest Name"
    Public m_sMsg_Conf_Num As String = "Conf #"
    Public m_sMsg_MOP As String = "MOP"
    Public m_sMsg_Comments As String = "Comments"
    Public m_sMsg_This_option_will_check_ou As String = "This option will check out the selected rooms WITHOUT printing a guest folio. Continue?"
    Public m_sMsg_Reservation_is_currently As String = "Reservation is currently being updated by"
    Public m_sMsg_Cannot_check_out_at_this As String = "Cannot check out at this time"

    Sub New()
        InitializeComponent()

        ' Runs after InitializeComponent so that the controls it is given already exist.
        Globals.Translate.TranslateForm(Me)
    End Sub

    ''' <summary>
    ''' RoomNum, FolioNum and SubFolioID are the form's result, read by the caller once it closes;
    ''' LoadRes_FillGlobals sets them and the close buttons clear them.
    ''' </summary>
    Public RoomNum As String = ""
    Public FolioNum As String = ""
    Public SubFolioID As Integer = 0
    Public EmployeeID As Integer = 0

    ''' <summary>
    ''' Stays False until Load finishes, so the radio CheckedChanged handlers do nothing while the
    ''' form is being built and mdtECO or mdtMovie may still be Nothing.
    ''' </summary>
    Private bLoaded As Boolean
    'Used to store ecof data for later use.
    Private DT As DataTable

    Private mdtECO As DataTable
    Private mdtMovie As DataTable

    ''' <summary>
    ''' Binds the view first and then styles the columns by position, so the view's column order
    ''' must be check box, RoomID, room, guest, confirmation, MOP, comments, ResID, ResSubFolioID,
    ''' folio, SubFolioTypeID; row 0 of the grid is the header row that receives the captions.
    ''' </summary>
    Private Sub SetupECOGrid(ByVal dv As DataView)
        Dim dictRoomArrival As New Collections.Specialized.ListDictionary
        Dim dictRoomDeparture As New Collections.Specialized.ListDictionary

        grdExpressCO.Clear()
        grdExpressCO.DataSource = dv

        ' The select-all box is hidden when the view has no rows.
        If dv.Count > 0 Then
            chkSeletAll.Visible = True
        Else
            chkSeletAll.Visible = False
        End If

        'Col 1:
        grdExpressCO.Cols(0).AllowEditing = True
        grdExpressCO.Cols(0).Visible = True
        ' A Boolean column shows as a check box, and cmdOK_ECO_Click reads that tick with CBool.
        grdExpressCO.Cols(0).DataType = GetType(System.Boolean)
        grdExpressCO.Cols(0).Width = 75
        grdExpressCO(0, 0) = m_sMsg_Check_Out  '"Check Out"

        'Col 2:
        grdExpressCO.Cols(1).AllowEditing = False
        grdExpressCO.Cols(1).Visible = False
        grdExpressCO.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdExpressCO.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdExpressCO.Cols(1).DataType = GetType(System.Int32)
        grdExpressCO.Cols(1).Width = 70
        grdExpressCO(0, 1) = "RoomID"

        'Col 3:
        grdExpressCO.Cols(2).AllowEditing = False
        grdExpressCO.Cols(2).Visible = True
        grdExpressCO.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdExpressCO.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdExpressCO.Cols(2).DataType = GetType(System.String)
        grdExpressCO.Cols(2).Width = 50
        grdExpressCO(0, 2) = m_sMsg_Room_Num  '"Room #"

        'Col 4:
        grdExpressCO.Cols(3).AllowEditing = False
        grdExpressCO.Cols(3).Visible = True
        grdExpressCO.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdExpressCO.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdExpressCO.Cols(3).DataType = GetType(System.String)
        grdExpressCO.Cols(3).Width = 150
        grdExpressCO(0, 3) = m_sMsg_Guest_Name  '"Guest Name"

        'Col 5:
        grdExpressCO.Cols(4).AllowEditing = False
        grdExpressCO.Cols(4).Visible = True
        grdExpressCO.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdExpressCO.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdExpressCO.Cols(4).DataType = GetType(System.String)
        grdExpressCO.Cols(4).Width = 100
        grdExpressCO(0, 4) = m_sMsg_Conf_Num  '"Conf #"

        'Col 6:
        grdExpressCO.Cols(5).AllowEditing = False
        grdExpressCO.Cols(5).Visible = True
        grdExpressCO.Cols(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdExpressCO.Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdExpressCO.Cols(5).DataType = GetType(System.String)
        grdExpressCO.Cols(5).Width = 90
        grdExpressCO(0, 5) = m_sMsg_MOP  '"MOP"

        'Col 7:
        grdExpressCO.Cols(6).AllowEditing = False
        grdExpressCO.Cols(6).Visible = True
        grdExpressCO.Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdExpressCO.Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdExpressCO.Cols(6).DataType = GetType(System.String)
        grdExpressCO.Cols(6).Width = 170
        grdExpressCO(0, 6) = m_sMsg_Comments  '"Comments"

        'typically not visible (on grid) columns:
        'Col 8:
        grdExpressCO.Cols(7).AllowEditing = False
        grdExpressCO.Cols(7).Visible = False
        grdExpressCO.Cols(7).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdExpressCO.Cols(7).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdExpressCO.Cols(7).DataType = GetType(System.Int32)
        grdExpressCO.Cols(7).Width = 70
        ' Hidden, but cmdOK_ECO_Click reads this column by index to find every sub-folio of the
        ' ticked reservation in DT.
        grdExpressCO(0, 7) = "ResID"

        'Col 9:
        grdExpressCO.Cols(8).AllowEditing = False
        grdExpressCO.Cols(8).Visible = False
        grdExpressCO.Cols(8).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdExpressCO.Cols(8).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdExpressCO.Cols(8).DataType = GetType(System.Int32)
        grdExpressCO.Cols(8).Width = 70
        grdExpressCO(0, 8) = "ResSubFolioID"

        'Col 10:
        grdExpressCO.Cols(9).AllowEditing = False
        grdExpressCO.Cols(9).Visible = False
        grdExpressCO.Cols(9).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdExpressCO.Cols(9).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdExpressCO.Cols(9).DataType = GetType(System.Int32)
        grdExpressCO.Cols(9).Width = 70
        grdExpressCO(0, 9) = "Folio#"

        'Col 11:
        grdExpressCO.Cols(10).AllowEditing = False
        grdExpressCO.Cols(10).Visible = False
        grdExpressCO.Cols(10).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdExpressCO.Cols(10).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdExpressCO.Cols(10).DataType = GetType(System.Int32)
        grdExpressCO.Cols(10).Width = 70
        grdExpressCO(0, 10) = "SubFolioTypeID"


        ' Sorting reorders whole rows, so the tick in column 0 and the ResID in column 7 still sit
        ' on the same row when cmdOK_ECO_Click reads them.
        grdExpressCO.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdExpressCO.ShowSort = True

    End Sub

    ''' <summary>
    ''' Locks the reservation, releases and checks out one sub-folio, then asks the device server to
    ''' refresh that room. Returns True on success; any failure, including a lock held by someone
    ''' else, shows a message box and returns False instead of propagating.
    ''' </summary>
    Public Function CheckOut(ByVal iResID As Integer, ByVal iSubFolioID As Integer) As Boolean
        Dim dtSysParams As DataTable = Supervisor.GetSystemParamDT

        Dim dCurrTime = Utility.AccountingTimeStamp.ToShortTimeString
        Dim dLateCheckOutTime As Date

        If dtSysParams.Rows.Count > 0 Then
            If Not IsDBNull(dtSysParams.Rows(0)("MaxLateCheckoutTime")) Then
                dLateCheckOutTime = CDate(CDate(dtSysParams.Rows(0)("MaxLateCheckoutTime")).ToShortTimeString)
            End If

        End If

        Try
            ' Passed as False, in line with the confirmation prompt that checkout happens without
            ' printing a guest folio.
            Dim bPrintFolio As Boolean = False
            Dim sRoomNum As String = ""

            If Reservation.GetReservationLock(iResID, "X", CentralResType.Hotel) = True Then
                Cashiering.GetFoliosToRelease(iSubFolioID, 1)
                Cashiering.CheckOutFolio(iSubFolioID, 1, Globals.VM_EmpLogIn.EmployeeID, bPrintFolio)
                sRoomNum = Reservation.GetRoomNumByResID(iResID)
                ' Tilde-separated refresh request; for room 104 the text is "GEN~Refresh~104~1".
                Globals.DeviceServer.sbSend(enFNCodesToSRV.Schedule, "GEN~" & enAction.Refresh.ToString & "~" & sRoomNum & "~" & 1)
                Return True
            Else
                ' Thrown into this method's own Catch, so a lock held elsewhere ends like any
                ' other error: a box reading "Res ID: n - " plus the locker's name, and a False
                ' result.
                Throw New Exception(m_sMsg_Reservation_is_currently & " " & Reservation.ReservationLocked(iResID) & ". " & m_sMsg_Cannot_check_out_at_this & "!")
            End If
        Catch ex As Exception
            MsgBox("Res ID: " & iResID & " - " & ex.Message)
            Return False
        Finally
            ' Runs on every path, including after Return True.
            Reservation.ReservationUnlock(iResID, CentralResType.Hotel)
        End Try
    End Function


    Private Sub frmGenSearchECO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        bLoaded = False

        ' Two separate fetches so that the filter set on mdtECO's view below and the filter
        ' cmdOK_ECO_Click sets on DT's view do not interfere.
        mdtECO = Cashiering.GetECO
        DT = Cashiering.GetECO()

        ' Only rows whose FolioNumber is 'A' are listed; the other sub-folio rows stay in DT and
        ' are checked out together with the ticked reservation.
        mdtECO.DefaultView.RowFilter = "FolioNumber = 'A'"
        mdtECO.DefaultView.Sort = "RoomNumber, ResSubFolioID"
        SetupECOGrid(mdtECO.DefaultView)

        SetUpMovieList()

        grpMovie.Visible = False
        ' Height fits the checkout group alone, since the list group starts hidden.
        Me.Height = 370

        bLoaded = True
    End Sub

    Private Sub SetUpMovieList()
        mdtMovie = Cashiering.GetExpressRooms()
        lstSearch.DataSource = mdtMovie
        lstSearch.DisplayMember = "RoomDescription"
        lstSearch.ValueMember = "ResSubFolioID"
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCloseECO.Click
        'for ECO
        RoomNum = ""
        FolioNum = ""
        SubFolioID = 0
        Me.Close()
    End Sub
    Private Sub cmdOK_ECO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK_ECO.Click

        ' Only a No answer stops here; Yes goes on to check out every ticked row.
        If MsgBox(m_sMsg_This_option_will_check_ou, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        Try
            Dim i As Integer
            Dim j As Integer
            ' Starts at 1 because row 0 is the header row.
            For i = 1 To grdExpressCO.Rows.Count - 1
                If CBool(grdExpressCO(i, 0)) Then
                    ' Finds every DT row of this reservation; the descending SubFolioTypeID sort
                    ' makes higher type IDs check out first, e.g. types 2 then 1 for a reservation
                    ' with both. Each CheckOut call reports its own failure, and its return value
                    ' is not checked.
                    DT.DefaultView.RowFilter = "ResID = " & CInt(grdExpressCO(i, 7))
                    DT.DefaultView.Sort = "ResID, SubFolioTypeID desc"
                    For j = 0 To DT.DefaultView.Count - 1
                        'checkout the room
                        With DT.DefaultView.Item(j)
                            CheckOut(CInt(.Item("ResID")), CInt(.Item("ResSubFolioID")))
                        End With
                    Next
                End If
            Next
        Catch ex As Exception
        Finally

            ' Refetches both tables and rebuilds the grid, so ticks are cleared and the grid shows
            ' the data as it now stands, whether or not the loop finished.
            mdtECO = Cashiering.GetECO
            DT = Cashiering.GetECO
            mdtECO.DefaultView.RowFilter = "FolioNumber = 'A'"
            mdtECO.DefaultView.Sort = "RoomNumber, ResSubFolioID"
            SetupECOGrid(mdtECO.DefaultView)
        End Try

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Handles both radios, so one switch fires it twice (one box unchecked, one checked); both
    ''' calls apply the sort for whichever box is now checked.
    ''' </summary>
    Private Sub radRoomNumber_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radRoomNumber.CheckedChanged, radGuestName.CheckedChanged
        If bLoaded Then
            If radRoomNumber.Checked Then
                mdtMovie.DefaultView.Sort = "RoomNumber, FolioNumber"
                mdtECO.DefaultView.Sort = "RoomNumber, SubFolioTypeID"
            Else
                mdtMovie.DefaultView.Sort = "GuestName"
                mdtECO.DefaultView.Sort = "GuestName, SubFolioTypeID"
            End If
            grdExpressCO.DataSource = mdtECO.DefaultView
            lstSearch.DataSource = mdtMovie.DefaultView
        End If
    End Sub

    ''' <summary>
    ''' Handles both radios; the ECO branch refetches the checkout data and rebuilds the grid,
    ''' otherwise the room list is refetched and its group shown in the same spot, top 70.
    ''' </summary>
    Private Sub radECO_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radECO.CheckedChanged, radInRoomMovie.CheckedChanged

        If bLoaded Then
            If radECO.Checked = True Then
                grdExpressCO.Clear()
                mdtECO = Cashiering.GetECO
                mdtECO.DefaultView.RowFilter = "FolioNumber = 'A'"
                mdtECO.DefaultView.Sort = "RoomNumber, SubFolioTypeID"
                SetupECOGrid(mdtECO.DefaultView)
                grpExpresCheckOut.Top = 70
                grpExpresCheckOut.Visible = True
                grpMovie.Visible = False
                Exit Sub
            End If

            mdtMovie = Cashiering.GetExpressRooms()
            lstSearch.DataSource = mdtMovie
            lstSearch.DisplayMember = "RoomDescription"
            lstSearch.ValueMember = "ResSubFolioID"
            grpMovie.Top = 70
            grpMovie.Visible = True
            grpExpresCheckOut.Visible = False
        End If

    End Sub

    Private Sub lstSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstSearch.KeyPress
        ' Chr(13) is the Enter key, so Enter and double-click both pick the selected room.
        If e.KeyChar = Chr(13) Then LoadRes_FillGlobals()
    End Sub

    Private Sub lstSearch_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSearch.DoubleClick
        LoadRes_FillGlobals()
    End Sub

    ''' <summary>
    ''' Scans mdtMovie's rows, not its sorted view, for the row whose ResSubFolioID equals the
    ''' list's SelectedValue, so the current sort has no effect on which row matches. With no
    ''' selection nothing happens; if no row matches, the result fields keep their earlier values
    ''' but the form still closes.
    ''' </summary>
    Private Sub LoadRes_FillGlobals()
        If lstSearch.SelectedIndex <> -1 Then
            Dim R As DataRowCollection
            Dim I As Integer
            R = CType(mdtMovie, DataTable).Rows
            With R
                For I = 0 To .Count - 1
                    If CInt(.Item(I).Item("ResSubFolioID")) = CInt(lstSearch.SelectedValue) Then
                        SubFolioID = .Item(I).Item("ResSubFolioID")
                        RoomNum = .Item(I).Item("RoomNumber")
                        FolioNum = .Item(I).Item("FolioNumber")
                        Exit For
                    End If
                Next
            End With
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Same reset as the checkout close button, so a caller sees empty results whichever group was
    ''' open.
    ''' </summary>
    Private Sub cmdCloseMovie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCloseMovie.Click
        RoomNum = ""
        FolioNum = ""
        SubFolioID = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Ticking only sets every data row to True; unticking leaves the rows as they are. DataIndex
    ''' of -1 marks the header row, which has no bound data and is skipped.
    ''' </summary>
    Private Sub chkSeletAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSeletAll.CheckedChanged
        Try
            If chkSeletAll.Checked AndAlso grdExpressCO.Rows.Count > 0 Then
                For Each rowDG As C1.Win.C1FlexGrid.Row In grdExpressCO.Rows
                    If rowDG.DataIndex > -1 Then
                        rowDG(0) = True
                    End If
                Next
            End If

        Catch ex As Exception

        End Try

    End Sub
End Class
