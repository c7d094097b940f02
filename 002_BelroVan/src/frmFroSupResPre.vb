' Lists the arrivals for a chosen date in a grid, shows the selected reservation's detail and
' special requests, and lets the user assign, change or release its room. Load sets the accounting
' date and fills the combo boxes, then SetupgrdArrivals queries Supervisor.GetArrivals and binds
' the result. Selecting a grid row rebuilds the room combo, loads the detail and redraws the room
' chart. Committing a room choice writes the assignment and then re-runs the full refresh. The
' shared flag mbLoaded is cleared while data sources are rebound, so the selection events those
' rebinds raise are ignored. Option Compare Text makes string comparisons such as cboRoom.Text =
' m_sMsg_UNBLOCK case-insensitive.
Option Compare Text
Imports BelroVan.Business
Imports BelroVan.Controls
Imports BelroVan.Container
Public Class frmFroSupResPre
    ''' <summary>
    ''' Grid headers, combo entries and message boxes below read these fields instead of literals,
    ''' so editing one changes every place that shows it.
    ''' </summary>
    Public m_sMsg_Would_you_like_to_request As String = "Would you like to request a copy from Best Western Central Reservations?"
    Public m_sMsg_Cannot_find_confirmation As String = "Cannot find confirmation #"
    Public m_sMsg_Retrieving_reservation_Ma As String = "Retrieving reservation. May take a couple of minutes."
    Public m_sMsg_Device_Server_Error As String = "Device Server Error"
    Public m_sMsg_Arrival_date_must_not_be As String = "Arrival date must not be blank"
    Public m_sMsg_Data_Error As String = "Data Error"
    Public m_sMsg_UNBLOCK As String = "UNBLOCK"
    Public m_sMsg_GUEST_NAME As String = "GUEST NAME"
    Public m_sMsg_ROOM As String = "ROOM"
    Public m_sMsg_TYPE As String = "TYPE"
    Public m_sMsg_MULTI_RES As String = "MULTI-RES"
    Public m_sMsg_GROUP_ID As String = "GROUP ID"
    Public m_sMsg_STAT As String = "STAT"
    Public m_sMsg_RATE As String = "RATE"
    Public m_sMsg_DISC As String = "DISC"
    Public m_sMsg_ALL As String = "ALL"
    Public m_sMsg_INDIVIDUAL As String = "INDIVIDUAL"
    Public m_sMsg_CONFIRMATION_Num As String = "CONFIRMATION #"
    Public m_sMsg_GROUP_NAME As String = "GROUP NAME"
    Public m_sMsg_MULTI_RES_Num As String = "MULTI-RES #"
    Public m_sMsg_0x24616446_Request_Date As String = "Request Date"
    Public m_sMsg_0x00456d3a_Special_Request As String = "Special Request"

    ''' <summary>
    ''' Bound to grdArrivals, and other methods read its columns by position: 0 is the reservation
    ''' ID, 2 the room number, 7 the arrival date, 8 a second date, 9 the room type ID and 12 a flag
    ''' that locks the room combo. Reordering the query's columns would break every such index.
    ''' </summary>
    Private mdtArrivals As DataTable
    Private mdsDetails As DataSet
    Private mdsRooms As DataSet
    Private marrRoomTypes As New ArrayList
    Private marrChartRoomTypes As New ArrayList
    Private marrListOptions As New ArrayList
    ''' <summary>
    ''' Taken from column 9 of the selected row and pushed into cboChartRoomType, so the chart
    ''' follows the reservation's room type.
    ''' </summary>
    Private mRoomTypeID As Integer

    Private mAuditDate As Date
    ''' <summary>
    ''' While False, grdArrivals_AfterSelChange does nothing, which keeps rebinding the grid or the
    ''' room combo from loading detail for a half-built selection.
    ''' </summary>
    Private mbLoaded As Boolean = False
    ''' <summary>
    ''' Cleared at the start of each LoadArrivalDetail, so a reservation with no detail row does not
    ''' keep the previous reservation's value.
    ''' </summary>
    Private mFolioUUID As String = ""

    Public Sub New()
        InitializeComponent()
        ' Translation runs after InitializeComponent because the controls it walks must already
        ' exist.
        Globals.Translate.TranslateForm(Me)
    End Sub

#Region "INITIALIZE FORM AND COMBO BOXES"
    Private Sub frmFroSupResPre_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The accounting timestamp, not the system clock, drives the calendar's today marker, the
        ' default arrival date and the first chart.
        mAuditDate = Utility.AccountingTimeStamp()
        Cal1.TodayDate = mAuditDate
        Cal1.SetDate(mAuditDate)
        ' Must run before SetupgrdArrivals, which reads cboRoomType.SelectedValue and
        ' cboListOption.SelectedValue as query arguments.
        Call SetupComboBoxes()
        Me.RoomChart1.Mode = BelroVan.Controls.RoomChart.RoomChartMode.DetailForm
        txtArrivalDate.Text = mAuditDate.ToShortDateString
        ' Room type 0 matches the "ALL" entry added in SetupComboBoxes.
        Call Me.RoomChart1.RefreshGrid(mAuditDate.Date, 0, Globals.VM_Date.gdatDefaultDate, "", 0)
        Call SetupgrdArrivals()
        cboRoom.Text = ""
        cboRoom.Focus()
        mbLoaded = True
    End Sub

    Private Sub SetupComboBoxes()
        'cboRoomType
        marrRoomTypes = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        ' Inserting "ALL" with ID 0 at index 0 makes it the default selection, so the first query
        ' and chart use room type 0.
        marrRoomTypes.Insert(0, New ComboArray(m_sMsg_ALL, 0))
        cboRoomType.DataSource = marrRoomTypes
        cboRoomType.ValueMember = "ID"
        cboRoomType.DisplayMember = "Description"

        'cboChartRoomType
        marrChartRoomTypes = marrRoomTypes.Clone
        cboChartRoomType.DataSource = marrChartRoomTypes
        cboChartRoomType.ValueMember = "ID"
        cboChartRoomType.DisplayMember = "Description"

        'cboListOption
        marrListOptions.Add(New ComboArray(m_sMsg_ALL, 0))
        marrListOptions.Add(New ComboArray(m_sMsg_INDIVIDUAL, 1))
        marrListOptions.Add(New ComboArray(m_sMsg_CONFIRMATION_Num, 2))
        marrListOptions.Add(New ComboArray(m_sMsg_GROUP_ID, 3))
        marrListOptions.Add(New ComboArray(m_sMsg_GROUP_NAME, 4))
        marrListOptions.Add(New ComboArray(m_sMsg_MULTI_RES_Num, 5))
        cboListOption.DataSource = marrListOptions
        cboListOption.ValueMember = "ID"
        cboListOption.DisplayMember = "Description"
    End Sub

    ''' <summary>
    ''' Rebuilds cboRoom for the selected arrival from GetNonBlockedRooms, passing columns 7, 8, 9
    ''' and 0 of the current row. The list begins with a blank entry (ID 0) and UNBLOCK (ID -1),
    ''' followed by real rooms with positive IDs, which is the split
    ''' cboRoom_SelectionChangeCommitted relies on.
    ''' </summary>
    Private Sub SetupRoomComboBox()
        Dim i As Integer
        Dim iRoomID As Integer
        Dim arrRooms As New ArrayList

        mdsRooms = Reservation.GetNonBlockedRooms(grdArrivals(grdArrivals.Row, 7), _
                                        grdArrivals(grdArrivals.Row, 8), _
                                        grdArrivals(grdArrivals.Row, 9), _
                                        grdArrivals(grdArrivals.Row, 0))

        arrRooms.Clear()
        arrRooms.Add(New ComboArray("", 0))
        arrRooms.Add(New ComboArray(m_sMsg_UNBLOCK, -1))
        For i = 0 To mdsRooms.Tables(0).Rows.Count - 1
            arrRooms.Add(New ComboArray(mdsRooms.Tables(0).Rows(i).Item("RoomNumber"), _
                                        mdsRooms.Tables(0).Rows(i).Item("RoomID")))
        Next

        ' The rebind below changes the selection, so the flag is cleared until the combo is fully
        ' set.
        mbLoaded = False
        ' Items cannot be cleared while a DataSource is set, so the binding is dropped first.
        cboRoom.DataSource = Nothing
        cboRoom.Items.Clear()
        cboRoom.SelectedIndex = -1
        cboRoom.Refresh()
        cboRoom.DataSource = arrRooms
        cboRoom.ValueMember = "ID"
        cboRoom.DisplayMember = "Description"
        cboRoom.Refresh()
        cboRoom.Enabled = True
        ' The grid holds a room number, not an ID, so an assigned room is looked up to select it.
        ' A nonzero column 12 then disables the combo so that room cannot be changed here.
        If grdArrivals(grdArrivals.Row, 2) IsNot DBNull.Value AndAlso grdArrivals(grdArrivals.Row, 2) IsNot Nothing AndAlso Trim(grdArrivals(grdArrivals.Row, 2)) <> "" Then
            iRoomID = Reservation.GetRoomIDByRoomNum(grdArrivals(grdArrivals.Row, 2))
            cboRoom.SelectedValue = iRoomID
            If grdArrivals(grdArrivals.Row, 12) IsNot DBNull.Value AndAlso grdArrivals(grdArrivals.Row, 12) IsNot Nothing AndAlso CInt(grdArrivals(grdArrivals.Row, 12)) <> 0 Then
                cboRoom.Enabled = False
            End If
        Else
            cboRoom.SelectedIndex = -1
        End If
        mbLoaded = True
    End Sub

#End Region

#Region "SETUP grid control"

    ''' <summary>
    ''' Re-queries arrivals from the date text, room type, list option and search text, rebinds the
    ''' grid and restyles it. Columns are addressed 0 to 14, so the query must return at least 15
    ''' columns.
    ''' </summary>
    Private Sub SetupgrdArrivals()
        Dim rngheading As C1.Win.C1FlexGrid.CellRange


        'C1FlexGrid
        mdtArrivals = Nothing

        ' CDate throws on text that is not a date; pbRefresh_Click only rejects a blank date.
        mdtArrivals = Supervisor.GetArrivals(CDate(txtArrivalDate.Text), cboRoomType.SelectedValue, cboListOption.SelectedValue, txtSearchBy.Text)
        With grdArrivals
            ' Setting DataSource raises selection events; with the flag off, AfterSelChange skips
            ' them.
            mbLoaded = False
            .DataSource = mdtArrivals
            mbLoaded = True
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn

            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor
            rngheading = grdArrivals.GetCellRange(0, 0, 0, 14)
            With rngheading
                .StyleNew.BackColor = Utility.GridHeaderBkgrColor
                .StyleNew.ForeColor = Utility.GridHeaderTextColor
                .StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .StyleNew.WordWrap = True

            End With

            'Only if the grid is populated format the cells
            If mdtArrivals.Rows.Count > 0 Then
                ' Data rows run from 1 to Rows.Count - 1 because row 0 is the header.
                grdArrivals.GetCellRange(1, 0, grdArrivals.Rows.Count - 1, 14).StyleNew.BackColor = Utility.GridFrozenColColor
                ' Headers stay centered only when the grid is empty; with data they are left
                ' aligned.
                rngheading.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                rngheading.StyleNew.WordWrap = True
            End If
            .Cols(1).AllowEditing = False
            .Cols(2).AllowEditing = False
            .Cols(3).AllowEditing = False
            .Cols(4).AllowEditing = False
            .Cols(5).AllowEditing = False
            .Cols(6).AllowEditing = False
            ' Column 0 holds the reservation ID, which is hidden but read by the handlers below.
            .Cols(0).Visible = False

            .Cols(1).Width = 93
            .Cols(2).Width = 45
            .Cols(3).Width = 44
            .Cols(4).Width = 74
            .Cols(5).Width = 59
            .Cols(6).Width = 40

            .Cols(7).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(7).Visible = False
            .Cols(8).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(8).Visible = False

            .Cols(9).Visible = False
            .Cols(10).Visible = False
            .Cols(11).Visible = False
            .Cols(12).Visible = False

            .Cols(13).Width = 50
            .Cols(13).Format = "c"
            .Cols(14).Width = 50

            grdArrivals(0, 1) = m_sMsg_GUEST_NAME
            grdArrivals(0, 2) = m_sMsg_ROOM
            grdArrivals(0, 3) = m_sMsg_TYPE
            grdArrivals(0, 4) = m_sMsg_MULTI_RES
            grdArrivals(0, 5) = m_sMsg_GROUP_ID
            grdArrivals(0, 6) = m_sMsg_STAT
            grdArrivals(0, 13) = m_sMsg_RATE
            grdArrivals(0, 14) = m_sMsg_DISC

            .Rows(0).Height = 25
            ' Sorts on guest name by displayed text, so the list is alphabetical after every
            ' refresh.
            .Sort(C1.Win.C1FlexGrid.SortFlags.Ascending Or C1.Win.C1FlexGrid.SortFlags.AsDisplayed, 1)
            .Refresh()
            ' An empty search by confirmation number (option 2) with the license flag set offers
            ' to ask the central reservation service for the booking. The upper-cased number goes
            ' out through DeviceServer.sbSend, and a send failure is shown as a message, not
            ' thrown.
            If mdtArrivals Is Nothing OrElse mdtArrivals.Rows.Count = 0 Then
                If cboListOption.SelectedValue = 2 Then
                    If Globals.LicenseKey.CRBestWestern2 Then
                        If MsgBox(m_sMsg_Cannot_find_confirmation & UCase(txtSearchBy.Text) & "." & vbCrLf & vbCrLf & m_sMsg_Would_you_like_to_request, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            Try
                                Globals.DeviceServer.sbSend(enFNCodesToTW.fnCRR, UCase(txtSearchBy.Text))
                                MsgBox(m_sMsg_Retrieving_reservation_Ma)
                            Catch ex As Exception
                                MsgBox(ex.Message, MsgBoxStyle.Exclamation, m_sMsg_Device_Server_Error)
                            End Try
                        End If

                    End If
                End If
            End If
            ' Calling the click handler directly clears the detail panel only when
            ' grdArrivals.MouseRow is 0 or less, that is, when the pointer is on the header or off
            ' the data rows at that moment.
            grdArrivals_Click(New Object, New System.EventArgs)
        End With
    End Sub

#End Region

#Region "GRDRESULT CONTROL EVENTS AND SUBROUTINES"

    ''' <summary>
    ''' A click on the header or outside the data rows empties every detail field, the room combo
    ''' and the requests grid, with the flag cleared while the combo is unbound.
    ''' </summary>
    Private Sub grdArrivals_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdArrivals.Click
        If grdArrivals.MouseRow <= 0 Then
            mbLoaded = False
            cboRoom.DataSource = Nothing
            cboRoom.Items.Clear()
            cboRoom.Text = ""
            txtGuestName.Text = ""
            txtResNum.Text = ""
            txtGroupName.Text = ""
            txtDeparture.Text = ""
            txtCentralResNum.Text = ""
            txtComments.Text = ""
            txtRmRate.Text = ""
            txtDateMade.Text = ""
            grdSpecialRequests.DataSource = Nothing
            lblPreRegistered.Visible = False
            mbLoaded = True

        End If

    End Sub

    ''' <summary>
    ''' Reads three tables from one GetArrivalDetail call: ArrivalDetail fills the text boxes,
    ''' ArrivalRate the rate and ArrivalRequests the special-requests grid.
    ''' </summary>
    Private Sub LoadArrivalDetail(ByVal intResID As Integer, ByVal datArrivalDate As Date)
        Dim tsRequests As DataGridTableStyle
        Dim ColGridRequestsDate As DataGridTextBoxColumn
        Dim ColGridRequests As DataGridTextBoxColumn
        Dim dtResDetails As DataTable
        Dim drResDetails As DataRow

        mFolioUUID = ""
        mdsDetails = Supervisor.GetArrivalDetail(intResID)
        dtResDetails = mdsDetails.Tables("ArrivalDetail")

        If dtResDetails.Rows.Count > 0 Then
            txtGuestName.Text = dtResDetails.Rows(0).Item("GuestName")
            txtResNum.Text = dtResDetails.Rows(0).Item("ResID")
            txtGroupName.Text = dtResDetails.Rows(0).Item("GroupName")
            txtDeparture.Text = CDate(dtResDetails.Rows(0).Item("DepartureDate")).ToShortDateString
            txtCentralResNum.Text = dtResDetails.Rows(0).Item("CentralConfNumber")
            txtComments.Text = dtResDetails.Rows(0).Item("Comments")
            txtDateMade.Text = CDate(dtResDetails.Rows(0).Item("DateMade")).ToShortDateString
            lblPreRegistered.Visible = CBool(dtResDetails.Rows(0).Item("PreRegistered"))
            mFolioUUID = dtResDetails.Rows(0).Item("FolioUUID")
        End If
        dtResDetails = Nothing

        With mdsDetails.Tables("ArrivalRate")
            ' Only the first ArrivalRate row is read, and it must exist; its rate is shown in
            ' currency format.
            drResDetails = .Rows(0)
            txtRmRate.Text = Format(drResDetails.Item("ActualRoomRate"), "C")
            drResDetails = Nothing
        End With

        grdSpecialRequests.DataSource = mdsDetails.Tables("ArrivalRequests")
        ' Existing styles are cleared first because adding a second style with the same mapping
        ' name throws on every later selection.
        grdSpecialRequests.TableStyles.Clear()
        tsRequests = New DataGridTableStyle
        ' The mapping name must equal the bound table's name for the DataGrid to apply this style;
        ' only the two mapped columns are then shown.
        tsRequests.MappingName = "ArrivalRequests"
        ColGridRequestsDate = New DataGridTextBoxColumn
        ColGridRequestsDate.MappingName = "RequestDate"
        ColGridRequestsDate.HeaderText = m_sMsg_0x24616446_Request_Date
        ColGridRequestsDate.Width = 105
        tsRequests.GridColumnStyles.Add(ColGridRequestsDate)

        ColGridRequests = New DataGridTextBoxColumn
        ColGridRequests.MappingName = "Request"
        ColGridRequests.HeaderText = m_sMsg_0x00456d3a_Special_Request
        ColGridRequests.Width = 233
        tsRequests.GridColumnStyles.Add(ColGridRequests)

        tsRequests.ReadOnly = True
        tsRequests.RowHeadersVisible = False
        grdSpecialRequests.TableStyles.Add(tsRequests)


    End Sub

#End Region

#Region "REFRESH BUTTON, DATEPICKER AND MONTHCALENDAR CONTROL EVENTS AND SUBROUTINES"

    ''' <summary>
    ''' Rebuilds the grid first and then the chart, both from the same date text, so the two stay on
    ''' the same day.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        If txtArrivalDate.Text = "" Then
            MsgBox(m_sMsg_Arrival_date_must_not_be, , m_sMsg_Data_Error)
            Exit Sub
        End If
        SetupgrdArrivals()

        RefreshRoomChart()


    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Toggles the calendar; BringToFront keeps it above the grid and chart that it overlaps.
    ''' </summary>
    Private Sub pbCalStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCalStart.Click
        Try
            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then Cal1.BringToFront()
        Catch ex As Exception
            'Do Nothing
        End Try
    End Sub

    Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            ' Only the text changes here; the grid reloads on the next refresh.
            txtArrivalDate.Text = e.Start
            Cal1.Visible = False
        Catch ex As Exception
            'Do Nothing
        End Try
    End Sub

    Private Sub cboChartRoomType_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboChartRoomType.SelectionChangeCommitted

        RefreshRoomChart()

    End Sub

    Private Sub RefreshRoomChart()
        RoomChart1.RefreshGrid(CDate(txtArrivalDate.Text), cboChartRoomType.SelectedValue, Globals.VM_Date.gdatDefaultDate, "", 0)
    End Sub
#End Region


#Region "ENTER, AFTER SEL CHANGE CONTROL EVENT"

    ''' <summary>
    ''' Leaving the search box runs a full refresh, so the search applies without pressing the
    ''' refresh button.
    ''' </summary>
    Private Sub txtSearchBy_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchBy.Leave
        pbRefresh_Click(CObj(sender), e)
    End Sub

    Private Sub txtSearchBy_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearchBy.KeyPress
        ' Enter moves focus to the grid, which raises Leave above and so runs the search.
        If e.KeyChar = Chr(13) Then
            grdArrivals.Focus()
        End If
    End Sub

    Private Sub grdArrivals_AfterSelChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdArrivals.AfterSelChange
        If mbLoaded AndAlso grdArrivals.RowSel > 0 Then
            ' RowSel is the row just selected; the flag check skips events raised during
            ' rebinding.
            mRoomTypeID = grdArrivals(grdArrivals.RowSel, 9)

            SetupRoomComboBox()

            ' Column 0 is the reservation ID and column 7 the arrival date.
            LoadArrivalDetail(grdArrivals.GetData(grdArrivals.RowSel, 0), grdArrivals.GetData(grdArrivals.RowSel, 7))
            'refresh room chart, coz if the arrival date or room type change, the calendar might get another diference day, 
            'so, to show the correct info, i'll refresh it.
            cboChartRoomType.SelectedValue = mRoomTypeID
            RefreshRoomChart()

        End If
    End Sub

#End Region

    Private Sub frmFroSupResPre_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        System.Windows.Forms.Cursor.Current = Cursors.Arrow
    End Sub

    Private Sub RoomChart1_DataChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RoomChart1.DataChanged
        ' A change made in the chart can alter assignments, so the arrivals grid is re-queried.
        SetupgrdArrivals()
    End Sub

    ''' <summary>
    ''' Writes the chosen room for the current row's reservation, then re-runs the refresh. Without
    ''' the license flag or with TwoWay.IsMCIEnabled False, any value is written directly, including
    ''' -1 for UNBLOCK and 0 for blank. Otherwise only a positive room ID is written, after a
    ''' vacancy check.
    ''' </summary>
    Private Sub cboRoom_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRoom.SelectionChangeCommitted
        Dim em As HSKP.eCleanStatus
        ' A row with no reservation ID has nothing to update.
        If IsDBNull(grdArrivals(grdArrivals.Row, 0)) Then Exit Sub
        If cboRoom.Text = m_sMsg_UNBLOCK Then
            ' Logs the release with the room number it had, or "0" when the grid cell is null.
            Reservation.AddResModLog(grdArrivals(grdArrivals.Row, 0), "Room Block Released", IIf(IsDBNull(grdArrivals(grdArrivals.Row, 2)), "0", grdArrivals(grdArrivals.Row, 2)), "", Globals.VM_EmpLogIn.EmployeeID)
        End If
        If Not Globals.LicenseKey.CRBestWestern2 OrElse Not TwoWay.IsMCIEnabled() Then
            ' If we are not cotnected to BWI then just update
            Reservation.UpdateReservationRoomID(grdArrivals(grdArrivals.Row, 0), cboRoom.SelectedValue)
        Else
            ' In this branch UNBLOCK (-1) and blank (0) are not written at all; only the log above
            ' records an unblock.
            If cboRoom.SelectedValue > 0 Then
                If TwoWay.MCI_IsRoomVacant(cboRoom.SelectedValue, grdArrivals(grdArrivals.Row, 0), em) Then
                    ' If Room is Available them update Room Database then SendMessage
                    Reservation.UpdateReservationRoomID(grdArrivals(grdArrivals.Row, 0), cboRoom.SelectedValue)
                    TwoWay.MCI_SendRoomAssignment(cboRoom.SelectedValue, grdArrivals(grdArrivals.Row, 0))
                Else
                    ' Defaults to No. Declining clears the combo and skips both the database write
                    ' and the room-assignment message.
                    If MsgBox("Room is NOT vacant! Message will not be sent to BW Mobile Check In until room is Vacant and Clean! Continue anyway?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' do update
                        Reservation.UpdateReservationRoomID(grdArrivals(grdArrivals.Row, 0), cboRoom.SelectedValue)
                        TwoWay.MCI_SendRoomAssignment(cboRoom.SelectedValue, grdArrivals(grdArrivals.Row, 0))
                    Else
                        ' don't update
                        cboRoom.SelectedIndex = -1
                    End If
                End If
            End If
        End If
        ' Runs in every branch: a positive selected room that TwoWay.MCI_IsRoomVacant reports
        ' vacant, with em equal to clean, triggers a room-ready text to the guest.
        If cboRoom.SelectedValue > 0 Then
            If TwoWay.MCI_IsRoomVacant(cboRoom.SelectedValue, grdArrivals(grdArrivals.Row, 0), em) AndAlso em = HSKP.eCleanStatus.clean Then
                FormsHelper.WithDependency(Of BelroVan.Business.GuestText.GuestTextMessagingManager)(Sub(guestTextManager) guestTextManager.SendRoomReadyMessage(grdArrivals(grdArrivals.Row, 0)))
            End If
        End If
        ' Reloads the grid and chart so the new room number and blocked-room state show up.
        pbRefresh_Click(sender, e)
    End Sub

    Private Sub lblPreRegistered_Click(sender As Object, e As EventArgs) Handles lblPreRegistered.Click
        ' Opens the comments form for the selected reservation ID with True as the second
        ' argument, and only when a data row is selected.
        If Me.grdArrivals.RowSel > 0 Then
            Dim ResCourseForm = New frmFroResCrsComments(grdArrivals.GetData(grdArrivals.RowSel, 0), True)
            ResCourseForm.ShowDialog(Me)
        End If
    End Sub

    Private Sub roomKeyButton_Click_1(sender As Object, e As EventArgs) Handles roomKeyButton.Click
        ' Row 0 is the header, so at least one data row must be selected.
        If grdArrivals.RowSel <= 0 Then Exit Sub
        Dim resId = CInt(grdArrivals.GetData(grdArrivals.RowSel, 0))
        FormsHelper.WithDependency(Of Business.Front_Office.ElectronicLocks.ElectronicLockActions, Helpers.FormsInfrastructure)(
                Sub(actions, infrasctructure)
                    infrasctructure.Execute(
                        Sub()
                            ' The check runs before the key form opens, inside
                            ' infrasctructure.Execute, so a reservation that fails it never
                            ' reaches KeyCreationForm.
                            actions.AssertCanCreateKey(resId)
                            Dim keyForm = New Areas.FrontOffice.ElectronicLocks.KeyCreationForm(resId)
                            keyForm.ShowDialog(Me)
                        End Sub)
                End Sub)
    End Sub
End Class
