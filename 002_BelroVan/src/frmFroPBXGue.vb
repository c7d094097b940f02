' Lets a clerk find guest reservations by name, room or reservation ID, then manage that stay's
' phone messages, wake-up calls and do-not-disturb state. Each lookup returns a DataSet that
' PopulateGuestInfo shows in grdGuestInfo and keeps in m_dsGuestInfo. Selecting a row copies its
' hidden IDs into m_GuestID, m_GuestResID, m_iSelectedRSFID and m_iSelectedGuestIndex, and the
' message and wake-up methods read those fields. Changes are saved through the PBX and DataGlobals
' layers, and PBX commands go to Globals.DeviceServer only when the selected row's status equals
' m_sMsg_2_UC_IN. Option Compare Text makes these string comparisons, Select Case included,
' case-insensitive.
Option Compare Text

Imports BelroVan.Business.Utility
Imports BelroVan.Business
Imports C1.Win.C1FlexGrid
Imports BelroVan.Data

''' <summary>
''' m_FormState ties the guest grid to the room combo. Code that sets cboRoom.SelectedValue itself
''' first sets SEL_FROM_GUEST_GRID. The combo's change handlers then skip their room lookup and set
''' the state back to NORMAL.
''' </summary>
Public Class frmFroPBXGue
    ''' <summary>
    ''' Pending and read message lists for the selected reservation. Each is replaced by the table
    ''' PBX.PBXMessages returns. btnNew_Click adds rows to the pending table, so that table must
    ''' already hold the columns a pending load returned.
    ''' </summary>
    Dim m_dtPBXMessages_Pending As New DataTable("ResMessages")
    Dim m_dtPBXMessages_Read As New DataTable("ResMessages")
    ''' <summary>
    ''' Wake-up calls in the selected stay's window, reloaded by PopulategrdWakeupCall. The Delete
    ''' key handler removes rows from it by WakeUpCallID and saves the change through
    ''' DataGlobals.Tables.Update.
    ''' </summary>
    Dim m_dtWakeUpCalls As New DataTable("PBXWakeupCalls")
    ''' <summary>
    ''' False while Load runs, so combo change events raised while the form is being built return at
    ''' once.
    ''' </summary>
    Dim m_bFormLoaded As Boolean
    ''' <summary>
    ''' RoomID of the chosen room, set from the combo or from a guest row and reset to 0 by
    ''' cboRoom_Click. Button2_Click and pbAddNew_Click read it.
    ''' </summary>
    Dim m_iSelectedRoomID As Integer
    ''' <summary>
    ''' Taken from hidden guest-grid column 13 (ResSubFolioID). Pending message queries and new
    ''' messages use it.
    ''' </summary>
    Dim m_iSelectedRSFID As Integer
    ''' <summary>
    ''' ResID of the selected row (hidden column 14). It drives the stay's arrival and departure
    ''' lookups, wake-up calls and new messages.
    ''' </summary>
    Dim m_GuestResID As Integer
    Dim m_GuestID As Integer
    ''' <summary>
    ''' Shared, so every instance of the form sees the last value set through RequestedResID.
    ''' </summary>
    Public Shared m_iRequestedResID As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Setting this runs LookupReservation with the new value straight away; reading it just
    ''' returns the shared field.
    ''' </summary>
    Public Property RequestedResID() As Integer
        Get
            Return m_iRequestedResID
        End Get
        Set(ByVal value As Integer)
            m_iRequestedResID = value
            LookupReservation(m_iRequestedResID)
        End Set
    End Property

    ''' <summary>
    ''' Loads every reservation row for one ResID into the guest grid. The form state is set first
    ''' so the room combo handlers ignore the combo changes that row selection makes. Focusing the
    ''' grid raises grdGuestInfo_Enter, which fills the detail fields from the selected row. The
    ''' current m_GuestID is passed through unchanged.
    ''' </summary>
    Private Sub LookupReservation(ByVal iResID As Integer)
        Dim dst As New DataSet

        m_FormState = eFormState.SEL_FROM_GUEST_GRID
        dst = Reservation.GetGuestReservationsByResID(iResID)
        PopulateGuestInfo(m_GuestID, dst)
        If dst.Tables(0).Rows.Count > 0 Then
            grdGuestInfo.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Handlers index Tables(0) of this set directly, so each lookup must return a DataSet with at
    ''' least one table.
    ''' </summary>
    Dim m_dsGuestInfo As DataSet
    ''' <summary>
    ''' Row index into m_dsGuestInfo.Tables(0) of the selected reservation. The selection handlers
    ''' find it by GuestHistoryID and ResID together.
    ''' </summary>
    Dim m_iSelectedGuestIndex As Integer

    Dim marrRooms As ArrayList
    Dim m_arrRoomMatch() As Integer
    ''' <summary>
    ''' Latest DND state: either read with PBX.GetDNDStatusByRoomNumber after a room lookup, or the
    ''' new state computed in pbDND_Click.
    ''' </summary>
    Dim m_DNDflag As Boolean

    ''' <summary>
    ''' Room number text of the selected guest row. The room Leave and KeyDown handlers reload only
    ''' when the typed room differs from it.
    ''' </summary>
    Dim m_sCurrentRoomNumber As String

    ''' <summary>
    ''' Chooses which messages PopulategrdRmAllocation loads and which of its columns are shown.
    ''' </summary>
    Private Enum eMsgType As Byte
        PENDING = 0
        READ = 1
    End Enum
    Private Enum eFormState As Byte
        NORMAL = 1
        SEL_FROM_GUEST_GRID = 2
    End Enum
    Dim m_FormState As eFormState

    ''' <summary>
    ''' These strings are display text and also values compared with data. STATUS is tested against
    ''' m_sMsg_2_UC_IN, m_sMsg_3_UC_GTD and m_sMsg_3_UC_HLD, and translateItem swaps in the header
    ''' captions. Changing one changes which rows count as checked in or what a header shows.
    ''' </summary>
    Public m_sMsg_4_Date As String = "Date"
    Public m_sMsg_4_Time As String = "Time"
    Public m_sMsg_5_Clerk As String = "Clerk"
    Public m_sMsg_7_UC_DND_OFF As String = "DND OFF"
    Public m_sMsg_3_Yes As String = "Yes"
    Public m_sMsg_3_UC_DND As String = "DND"
    Public m_sMsg_3_UC_CXL As String = "CXL"
    Public m_sMsg_3_UC_OUT As String = "OUT"
    Public m_sMsg_2_UC_IN As String = "IN"
    Public m_sMsg_3_UC_GTD As String = "GTD"
    Public m_sMsg_3_UC_HLD As String = "HLD"
    Public m_sMsg_12_Mark_As_Read As String = "Mark As Read"
    Public m_sMsg_7_Message As String = "Message"
    Public m_sMsg_9_Read_Date As String = "Read Date"
    Public m_sMsg_7_Read_By As String = "Read By"
    Public m_sMsg_36_Cannot_set_DND_No_room_is_selected As String = "Cannot set DND. No room is selected."
    Public m_sMsg_26_Please_Select_a_valid_Room As String = "Please Select a valid Room"
    Public m_sMsg_23_Cannot_set_WakeUp_Call As String = "Cannot set WakeUp Call."
    Public m_sMsg_10_LC_departs_on As String = "departs on"
    Public m_sMsg_41_Would_you_like_to_Leave_a_wakeup_Call_f As String = "Would you like to Leave a wakeup Call for"
    Public m_sMsg_5_Error As String = "Error"
    Public m_sMsg_6_UC_UNREAD As String = "UNREAD"
    Public m_sMsg_5_Guest As String = "Guest"
    Public m_sMsg_5_ConfN As String = "Conf#"
    Public m_sMsg_5_Share As String = "Share"
    Public m_sMsg_5_Multi As String = "Multi"
    Public m_sMsg_5_Group As String = "Group"
    Public m_sMsg_6_Status As String = "Status"
    Public m_sMsg_3_RmN As String = "Rm#"


    ''' <summary>
    ''' Builds the form in a fixed order. The combo and grids are set up while m_bFormLoaded is
    ''' False, then the wake-up picker range is set. The message, wake-up, grid and DND controls
    ''' start disabled until a guest row is selected.
    ''' </summary>
    Private Sub frmFroPBXGue_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim CurrentDateTime As DateTime
        Dim TomorrowDateTime As DateTime
        Dim tmpMaxDate As String
        Globals.Translate.TranslateForm(Me)
        m_bFormLoaded = False
        m_GuestID = 0
        ' Runs before any wake-up list is read on this form.
        PBX.RemoveEmptyPBXWakeupcalls()
        m_FormState = eFormState.NORMAL
        m_dsGuestInfo = New DataSet
        PopulateRoomsCombo()
        FormatGrids()
        ' The picker range runs from the accounting timestamp to the end of the next day. Example:
        ' accounting time day D 14:00 gives MinDate D 14:00 and MaxDate D+1 23:59:59. The max is
        ' built as short date text plus a time and read back with CDate in the current culture.
        CurrentDateTime = Utility.AccountingTimeStamp
        TomorrowDateTime = CurrentDateTime
        TomorrowDateTime = CurrentDateTime.AddDays(1)
        tmpMaxDate = TomorrowDateTime.ToShortDateString & " " & "23:59:59"
        dtWakeUpTime.MinDate = CurrentDateTime
        dtWakeUpTime.MaxDate = CDate(tmpMaxDate)
        dtWakeUpTime.Format = DateTimePickerFormat.Time

        ' Tomorrow is index 0 and selected by default, and today is index 1. pbAddNew_Click reads
        ' the chosen text back with CDate.
        cboWakeUpDay.Items.Add(TomorrowDateTime.ToShortDateString)
        cboWakeUpDay.Items.Add(CurrentDateTime.ToShortDateString)
        cboWakeUpDay.SelectedIndex = 0
        AddHandler cboWakeUpDay.KeyDown, AddressOf Utility.ComboKeyDown

        ' Only the time part is shown and edited; the wake-up date comes from cboWakeUpDay.
        dtWakeUpTime.Checked = True
        dtWakeUpTime.ShowCheckBox = False
        dtWakeUpTime.ShowUpDown = True

        cboWakeUpDay.Enabled = False
        dtWakeUpTime.Enabled = False
        grdWakupCall.Enabled = False
        btnNew.Enabled = False
        grdRmAllocation.Enabled = False
        btnPending.Enabled = False
        btnRead.Enabled = False
        m_DNDflag = False
        pbDND.Enabled = False
        pbDND.ForeColor = Color.Black
        btnNew.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbNewMSG_G")
        btnPending.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPendingMSG_G")
        btnRead.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbReadMSG_G")

        ' Translating Grds Rm allocation
        For iCols As Integer = 0 To grdRmAllocation.Cols.Count - 1
            ' Header row 0 is rewritten through translateItem, and captions it does not recognise
            ' stay as they are.
            grdRmAllocation.Rows(0).Item(iCols) = translateItem(CStr(grdRmAllocation.Rows(0).Item(iCols)))
        Next

        ' Translating Grd Guest Info
        For iCols As Integer = 0 To grdGuestInfo.Cols.Count - 1
            grdGuestInfo.Rows(0).Item(iCols) = translateItem(CStr(grdGuestInfo.Rows(0).Item(iCols)))
        Next

        m_bFormLoaded = True
    End Sub
    ''' <summary>
    ''' Maps an English header caption to the matching public message string, and any other text, an
    ''' empty one included, comes back unchanged. Under Option Compare Text the match ignores case,
    ''' so 'conf#' also maps to m_sMsg_5_ConfN.
    ''' </summary>
    Public Function translateItem(ByVal item As String) As String
        Select Case item
            Case "Message"
                item = m_sMsg_7_Message
            Case "Date"
                item = m_sMsg_4_Date
            Case "Time"
                item = m_sMsg_4_Time
            Case "Clerk"
                item = m_sMsg_5_Clerk
            Case "Guest"
                item = m_sMsg_5_Guest
            Case "Conf#"
                item = m_sMsg_5_ConfN
            Case "Share"
                item = m_sMsg_5_Share
            Case "Multi"
                item = m_sMsg_5_Multi
            Case "Group"
                item = m_sMsg_5_Group
            Case "Status"
                item = m_sMsg_6_Status
            Case "Rm#"
                item = m_sMsg_3_RmN
        End Select
        Return item
    End Function
    ''' <summary>
    ''' Sets header colours for the three grids and fixes grdWakupCall at six columns. Date, time
    ''' and clerk are visible. Columns 3 to 5 are hidden and hold the entry date, the entry time and
    ''' the WakeUpCallID that the Delete handler reads.
    ''' </summary>
    Private Sub FormatGrids()

        With grdGuestInfo
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .DataSource = Nothing

            ' Make the header height a little taller to allow word wrap
            .Rows(0).Height = 40
            .Rows(0).StyleDisplay.WordWrap = True
        End With

        With grdRmAllocation
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .DataSource = Nothing
        End With

        With grdWakupCall
            .Cols.Count = 6
            .Cols(2).Visible = True
            .Cols(3).Visible = False
            .Cols(4).Visible = False
            .Cols(5).Visible = False
            ' Column 5 holds WakeUpCallID as an Integer, which is why ClearWakeupCallsGrid resets
            ' it to 0 rather than to empty text.
            .Cols(5).DataType = GetType(Integer)
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor

            .AllowMerging = AllowMergingEnum.Spill
            .AllowMerging = AllowMergingEnum.Nodes

            grdWakupCall(0, 0) = m_sMsg_4_Date
            grdWakupCall(0, 1) = m_sMsg_4_Time
            grdWakupCall(0, 2) = m_sMsg_5_Clerk
            grdWakupCall(0, 3) = m_sMsg_4_Date
            grdWakupCall(0, 4) = m_sMsg_4_Time
            .Cols(0).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(3).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
            ' Each visible column takes a third of the grid width; for example, a 300-pixel grid
            ' gives three 100-pixel columns.
            grdWakupCall.Cols.Item(0).Width = CInt(grdWakupCall.Width / 3)
            grdWakupCall.Cols.Item(1).Width = CInt(grdWakupCall.Width / 3)
            grdWakupCall.Cols.Item(2).Width = CInt(grdWakupCall.Width / 3)
            .DataSource = Nothing

        End With
    End Sub

    ''' <summary>
    ''' Resets the form to having no guest selected. Rows in m_dsGuestInfo are removed, the guest ID
    ''' and index go back to 0, and the three grids and text boxes are blanked. Wake-up and DND
    ''' controls are disabled, with DND shown as off. Callers that still need txtLName save its text
    ''' first and put it back afterwards.
    ''' </summary>
    Private Sub ClearGridsAndFields()
        ' Both checks avoid indexing Tables(0) while the DataSet has no table, as it is right
        ' after Load.
        If m_dsGuestInfo.Tables.Count > 0 Then
            If m_dsGuestInfo.Tables(0).Rows.Count > 0 Then
                m_dsGuestInfo.Clear()
            End If
        End If

        m_GuestID = 0
        m_iSelectedGuestIndex = 0
        ClearGuestInfoGrid()
        ClearRoomAllocationGrid()
        ClearWakeupCallsGrid()
        txtLName.Clear()
        txtConfNum.Clear()
        txtStatus.Clear()
        txtArrival.Clear()
        txtDeparture.Clear()
        txtComments.Clear()
        txtInternal.Clear()

        cboWakeUpDay.Enabled = False
        dtWakeUpTime.Enabled = False
        pbDND.Enabled = False
        pbDND.ForeColor = Color.Black
        pbDND.Text = m_sMsg_7_UC_DND_OFF
        pbDND.Refresh()

    End Sub
    ''' <summary>
    ''' Blanks columns 0 to 12 of every data row but keeps the row count; PopulateGuestInfo resizes
    ''' the grid only when a lookup returns rows.
    ''' </summary>
    Private Sub ClearGuestInfoGrid()
        For r As Integer = 1 To grdGuestInfo.Rows.Count - 1
            grdGuestInfo(r, 0) = ""
            grdGuestInfo(r, 1) = ""
            grdGuestInfo(r, 2) = ""
            grdGuestInfo(r, 3) = ""
            grdGuestInfo(r, 4) = ""
            grdGuestInfo(r, 5) = ""
            grdGuestInfo(r, 6) = ""
            grdGuestInfo(r, 7) = ""
            grdGuestInfo(r, 8) = ""
            grdGuestInfo(r, 9) = ""
            grdGuestInfo(r, 10) = ""
            grdGuestInfo(r, 11) = ""
            grdGuestInfo(r, 12) = ""
        Next

    End Sub
    ''' <summary>
    ''' Fills grdGuestInfo from ds.Tables(0): table row i becomes grid row i+1. It then keeps ds as
    ''' m_dsGuestInfo and GuestID as m_GuestID. With an empty table the blanked rows stay,
    ''' m_dsGuestInfo becomes the empty set, and the selection handlers do nothing. Columns 7 to 12
    ''' are hidden; with columns 13 to 15 they store dates, comments, GuestHistoryID, RoomID, the
    ''' DND flag, ResSubFolioID, ResID and the internal comment.
    ''' </summary>
    Private Sub PopulateGuestInfo(ByVal GuestID As Integer, ByRef ds As DataSet)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ClearGuestInfoGrid()

        grdGuestInfo.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdGuestInfo.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdGuestInfo.Cols(4).TextAlign = TextAlignEnum.CenterCenter
        grdGuestInfo.Cols(5).TextAlign = TextAlignEnum.CenterCenter
        grdGuestInfo.Cols(6).TextAlign = TextAlignEnum.CenterCenter

        grdGuestInfo.Cols(7).Visible = False
        grdGuestInfo.Cols(8).Visible = False
        grdGuestInfo.Cols(9).Visible = False
        grdGuestInfo.Cols(10).Visible = False
        grdGuestInfo.Cols(11).Visible = False
        grdGuestInfo.Cols(12).Visible = False

        If ds.Tables(0).Rows.Count > 0 Then
            ' Row count is the data rows plus the header; for example, 3 reservations give 4 grid
            ' rows.
            grdGuestInfo.Rows.Count = ds.Tables(0).Rows.Count + 1
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                grdGuestInfo.Item(i + 1, 0) = ds.Tables(0).Rows(i).Item("LastName") & ", " & ds.Tables(0).Rows(i).Item("FirstName")
                grdGuestInfo.Item(i + 1, 1) = CStr(ds.Tables(0).Rows(i).Item("CentralConfNumber"))

                ' SHARE and MultiRoomRes show m_sMsg_3_Yes only for a value above 0; null or 0
                ' leaves the cell blank.
                If ds.Tables(0).Rows(i).Item("SHARE") Is Convert.DBNull Then
                    grdGuestInfo.Item(i + 1, 2) = ""
                ElseIf ds.Tables(0).Rows(i).Item("SHARE") > 0 Then
                    grdGuestInfo.Item(i + 1, 2) = m_sMsg_3_Yes
                Else
                    grdGuestInfo.Item(i + 1, 2) = ""
                End If
                If ds.Tables(0).Rows(i).Item("MultiRoomRes") Is Convert.DBNull Then
                    grdGuestInfo.Item(i + 1, 3) = ""
                ElseIf ds.Tables(0).Rows(i).Item("MultiRoomRes") > 0 Then
                    grdGuestInfo.Item(i + 1, 3) = m_sMsg_3_Yes
                Else
                    grdGuestInfo.Item(i + 1, 3) = ""
                End If
                If ds.Tables(0).Rows(i).Item("Group") Is Convert.DBNull Then
                    grdGuestInfo.Item(i + 1, 4) = ""
                Else
                    grdGuestInfo.Item(i + 1, 4) = ds.Tables(0).Rows(i).Item("Group")
                End If
                grdGuestInfo.Item(i + 1, 5) = ds.Tables(0).Rows(i).Item("STATUS")
                grdGuestInfo.Item(i + 1, 6) = ds.Tables(0).Rows(i).Item("ROOM")
                grdGuestInfo.Item(i + 1, 7) = CDate(ds.Tables(0).Rows(i).Item("ArrivalDate")).ToShortDateString
                grdGuestInfo.Item(i + 1, 8) = CDate(ds.Tables(0).Rows(i).Item("DepartureDate")).ToShortDateString
                grdGuestInfo.Item(i + 1, 9) = ds.Tables(0).Rows(i).Item("Comments")
                grdGuestInfo.Item(i + 1, 10) = ds.Tables(0).Rows(i).Item("GuestHistoryID")
                grdGuestInfo.Item(i + 1, 11) = ds.Tables(0).Rows(i).Item("RoomID")
                grdGuestInfo.Item(i + 1, 13) = ds.Tables(0).Rows(i).Item("ResSubFolioID")
                grdGuestInfo.Item(i + 1, 14) = ds.Tables(0).Rows(i).Item("ResID")
                grdGuestInfo.Item(i + 1, 15) = ds.Tables(0).Rows(i).Item("InternalComment")
                ' The DND column is normalised to 1 or 0. A stored -1 becomes 1, while null and
                ' any other value become 0, and the selection handlers test for 1.
                If ds.Tables(0).Rows(i).Item("DoNotDisturb") Is Convert.DBNull Then
                    grdGuestInfo.Item(i + 1, 12) = 0
                ElseIf CInt(ds.Tables(0).Rows(i).Item("DoNotDisturb")) = -1 Then
                    grdGuestInfo.Item(i + 1, 12) = 1
                Else
                    grdGuestInfo.Item(i + 1, 12) = 0
                End If

            Next
        End If

        m_dsGuestInfo = ds
        m_GuestID = GuestID
        System.Windows.Forms.Cursor.Current = Cursors.Arrow
    End Sub


    ''' <summary>
    ''' Copies the chosen reservation into the form whenever the current cell moves to a data row.
    ''' It fills the detail boxes, room combo, IDs and DND button, loads the pending message list
    ''' and the wake-up list, then enables controls by status. Row 0 is the header and is ignored.
    ''' </summary>
    Private Sub grdGuestInfo_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGuestInfo.RowColChange
        If grdGuestInfo.RowSel > 0 Then
            Cursor.Current = Cursors.WaitCursor
            If m_dsGuestInfo.Tables(0).Rows.Count > 0 Then

                ' IDs are read here for the index search below and read again later from the same
                ' row, after the combo has been changed.
                m_GuestID = CInt(grdGuestInfo.GetData(grdGuestInfo.Row, 10))
                m_GuestResID = CInt(grdGuestInfo.GetData(grdGuestInfo.Row, 14))

                Dim I As Integer = 0
                m_iSelectedGuestIndex = 0
                ' Stops at the first row that matches both IDs. If none matches,
                ' m_iSelectedGuestIndex stays 0, and later lookups that use it read the first
                ' reservation.
                While I < m_dsGuestInfo.Tables(0).Rows.Count
                    If (m_GuestID = m_dsGuestInfo.Tables(0).Rows(I).Item("GuestHistoryID")) And (m_GuestResID = m_dsGuestInfo.Tables(0).Rows(I).Item("ResID")) Then
                        m_iSelectedGuestIndex = I
                        Exit While
                    End If
                    I = I + 1
                End While

                ' Set before cboRoom.SelectedValue changes so the combo's change handlers skip a
                ' room lookup, which would clear this selection.
                m_FormState = eFormState.SEL_FROM_GUEST_GRID
                If CInt(grdGuestInfo.GetData(grdGuestInfo.Row, 11)) = 0 Then
                    ' RoomID 0 means no room, and -1 selects the blank first item added in
                    ' PopulateRoomsCombo. m_iSelectedRoomID is left as it was in that case.
                    cboRoom.SelectedValue = -1
                Else
                    cboRoom.SelectedValue = CInt(grdGuestInfo.GetData(grdGuestInfo.Row, 11))
                    m_iSelectedRoomID = CInt(grdGuestInfo.GetData(grdGuestInfo.Row, 11))
                End If
                txtLName.Text = CStr(grdGuestInfo.GetData(grdGuestInfo.Row, 0))
                txtConfNum.Text = CStr(grdGuestInfo.GetData(grdGuestInfo.Row, 1))
                txtStatus.Text = CStr(grdGuestInfo.GetData(grdGuestInfo.Row, 5))
                txtArrival.Text = CDate(grdGuestInfo.GetData(grdGuestInfo.Row, 7)).ToShortDateString
                txtDeparture.Text = CDate(grdGuestInfo.GetData(grdGuestInfo.Row, 8)).ToShortDateString
                txtComments.Text = CStr(grdGuestInfo.GetData(grdGuestInfo.Row, 9))
                txtInternal.Text = CStr(grdGuestInfo.GetData(grdGuestInfo.Row, 15))
                m_sCurrentRoomNumber = CStr(grdGuestInfo.GetData(grdGuestInfo.Row, 6))

                m_GuestID = CInt(grdGuestInfo.GetData(grdGuestInfo.Row, 10))
                m_GuestResID = CInt(grdGuestInfo.GetData(grdGuestInfo.Row, 14))
                m_iSelectedRSFID = CInt(grdGuestInfo.GetData(grdGuestInfo.Row, 13))

                If CInt(grdGuestInfo.GetData(grdGuestInfo.Row, 12)) = 1 Then
                    pbDND.ForeColor = Color.Red
                    pbDND.Text = m_sMsg_3_UC_DND
                Else
                    pbDND.ForeColor = Color.Black
                    pbDND.Text = m_sMsg_7_UC_DND_OFF
                End If
                pbDND.Refresh()

                ' DND can be toggled only when the row's status text equals m_sMsg_2_UC_IN,
                ' compared without regard to case.
                If txtStatus.Text = m_sMsg_2_UC_IN Then
                    pbDND.Enabled = True
                Else
                    pbDND.Enabled = False
                End If
                btnNew.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbNewMSG_G")
                btnPending.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPendingMSG_B")
                btnRead.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbReadMSG_G")
                ' The pending list always loads first, matching the pending button image set just
                ' above.
                PopulategrdRmAllocation(eMsgType.PENDING)
                PopulategrdWakeupCall()
                Dim CurrentTimeStamp As DateTime
                Dim TomorrowDateTime As DateTime
                Dim tstStatus As String = Trim(txtStatus.Text)
                ' IN enables wake-up entry as well as messages. GTD and HLD enable only the
                ' message controls, and any other status disables both.
                Select Case tstStatus
                    Case m_sMsg_2_UC_IN
                        CurrentTimeStamp = Utility.ServerTimeStamp
                        TomorrowDateTime = CurrentTimeStamp.Date
                        TomorrowDateTime = TomorrowDateTime.AddDays(1)
                        ' Midnight starting tomorrow minus 18 hours is 06:00 today, which becomes
                        ' the default time shown. Example: server date D gives D+1 00:00, and
                        ' minus 18 hours that is D 06:00.
                        Dim tmp1 As DateTime = TomorrowDateTime.AddHours(-18)
                        cboWakeUpDay.Enabled = True
                        dtWakeUpTime.Enabled = True
                        ' MaxDate is set before MinDate because the picker needs MinDate not above
                        ' MaxDate after each assignment. The 06:00 value then lies inside the new
                        ' range.
                        dtWakeUpTime.MaxDate = Utility.ServerTimeStamp.Date.AddDays(1).AddSeconds(-1) ' End of the current day
                        dtWakeUpTime.MinDate = Utility.ServerTimeStamp.Date
                        dtWakeUpTime.Value = tmp1
                        grdWakupCall.Enabled = True
                        btnNew.Enabled = True
                        grdRmAllocation.Enabled = True
                        btnPending.Enabled = True
                        btnRead.Enabled = True
                    Case m_sMsg_3_UC_GTD
                        cboWakeUpDay.Enabled = False
                        dtWakeUpTime.Enabled = False
                        grdWakupCall.Enabled = False
                        btnNew.Enabled = True
                        grdRmAllocation.Enabled = True
                        btnPending.Enabled = True
                        btnRead.Enabled = True
                    Case m_sMsg_3_UC_HLD
                        cboWakeUpDay.Enabled = False
                        dtWakeUpTime.Enabled = False
                        grdWakupCall.Enabled = False
                        btnNew.Enabled = True
                        grdRmAllocation.Enabled = True
                        btnPending.Enabled = True
                        btnRead.Enabled = True
                    Case Else
                        cboWakeUpDay.Enabled = False
                        dtWakeUpTime.Enabled = False
                        grdWakupCall.Enabled = False
                        btnNew.Enabled = False
                        grdRmAllocation.Enabled = False
                        btnPending.Enabled = False
                        btnRead.Enabled = False
                End Select
            End If
            Cursor.Current = Cursors.Arrow
        End If
    End Sub
    ''' <summary>
    ''' Does the same work as grdGuestInfo_RowColChange when the grid gains focus, as it does after
    ''' LookupReservation and the room and name searches focus it. Unlike that handler, it leaves
    ''' m_iSelectedRoomID unchanged when the row has a room.
    ''' </summary>
    Private Sub grdGuestInfo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGuestInfo.Enter
        If grdGuestInfo.RowSel > 0 Then
            Cursor.Current = Cursors.WaitCursor
            If m_dsGuestInfo.Tables(0).Rows.Count > 0 Then
                m_GuestID = CInt(grdGuestInfo.GetData(grdGuestInfo.Row, 10))
                m_GuestResID = CInt(grdGuestInfo.GetData(grdGuestInfo.Row, 14))

                Dim I As Integer = 0
                m_iSelectedGuestIndex = 0
                While I < m_dsGuestInfo.Tables(0).Rows.Count
                    ' This match uses both GuestHistoryID and ResID, so the selected
                    ' reservation is taken.
                    If (m_GuestID = m_dsGuestInfo.Tables(0).Rows(I).Item("GuestHistoryID")) And (m_GuestResID = m_dsGuestInfo.Tables(0).Rows(I).Item("ResID")) Then
                        m_iSelectedGuestIndex = I
                        Exit While
                    End If
                    I = I + 1
                End While
                m_FormState = eFormState.SEL_FROM_GUEST_GRID
                If CInt(grdGuestInfo.GetData(grdGuestInfo.Row, 11)) = 0 Then
                    cboRoom.SelectedValue = -1
                Else
                    cboRoom.SelectedValue = CInt(grdGuestInfo.GetData(grdGuestInfo.Row, 11))
                End If
                txtLName.Text = CStr(grdGuestInfo.GetData(grdGuestInfo.Row, 0))
                txtConfNum.Text = CStr(grdGuestInfo.GetData(grdGuestInfo.Row, 1))
                txtStatus.Text = CStr(grdGuestInfo.GetData(grdGuestInfo.Row, 5))
                txtArrival.Text = CDate(grdGuestInfo.GetData(grdGuestInfo.Row, 7)).ToShortDateString
                txtDeparture.Text = CDate(grdGuestInfo.GetData(grdGuestInfo.Row, 8)).ToShortDateString
                txtComments.Text = CStr(grdGuestInfo.GetData(grdGuestInfo.Row, 9))
                txtInternal.Text = CStr(grdGuestInfo.GetData(grdGuestInfo.Row, 15))
                m_sCurrentRoomNumber = CStr(grdGuestInfo.GetData(grdGuestInfo.Row, 6))

                m_GuestID = CInt(grdGuestInfo.GetData(grdGuestInfo.Row, 10))
                m_GuestResID = CInt(grdGuestInfo.GetData(grdGuestInfo.Row, 14))
                m_iSelectedRSFID = CInt(grdGuestInfo.GetData(grdGuestInfo.Row, 13))

                If CInt(grdGuestInfo.GetData(grdGuestInfo.Row, 12)) = 1 Then
                    pbDND.ForeColor = Color.Red
                    pbDND.Text = m_sMsg_3_UC_DND
                Else
                    pbDND.ForeColor = Color.Black
                    pbDND.Text = m_sMsg_7_UC_DND_OFF
                End If
                pbDND.Refresh()

                If txtStatus.Text = m_sMsg_2_UC_IN Then
                    pbDND.Enabled = True
                Else
                    pbDND.Enabled = False
                End If

                btnNew.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbNewMSG_G")
                btnPending.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPendingMSG_B")
                btnRead.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbReadMSG_G")
                PopulategrdRmAllocation(eMsgType.PENDING)
                PopulategrdWakeupCall()
                Dim CurrentTimeStamp As DateTime
                Dim TomorrowDateTime As DateTime
                Dim tstStatus As String = Trim(txtStatus.Text)
                ' Same status rules as in grdGuestInfo_RowColChange: IN enables wake-ups and
                ' messages, GTD and HLD messages only, anything else nothing.
                Select Case tstStatus
                    Case m_sMsg_2_UC_IN
                        CurrentTimeStamp = Utility.ServerTimeStamp
                        TomorrowDateTime = CurrentTimeStamp.Date
                        TomorrowDateTime = TomorrowDateTime.AddDays(1)
                        Dim tmp1 As DateTime = TomorrowDateTime.AddHours(-18)
                        cboWakeUpDay.Enabled = True
                        dtWakeUpTime.Enabled = True
                        dtWakeUpTime.MaxDate = Utility.ServerTimeStamp.Date.AddDays(1).AddSeconds(-1) ' End of the current day
                        dtWakeUpTime.MinDate = Utility.ServerTimeStamp.Date
                        dtWakeUpTime.Value = tmp1
                        grdWakupCall.Enabled = True
                        btnNew.Enabled = True
                        grdRmAllocation.Enabled = True
                        btnPending.Enabled = True
                        btnRead.Enabled = True
                    Case m_sMsg_3_UC_GTD
                        cboWakeUpDay.Enabled = False
                        dtWakeUpTime.Enabled = False
                        grdWakupCall.Enabled = False
                        btnNew.Enabled = True
                        grdRmAllocation.Enabled = True
                        btnPending.Enabled = True
                        btnRead.Enabled = True
                    Case m_sMsg_3_UC_HLD
                        cboWakeUpDay.Enabled = False
                        dtWakeUpTime.Enabled = False
                        grdWakupCall.Enabled = False
                        btnNew.Enabled = True
                        grdRmAllocation.Enabled = True
                        btnPending.Enabled = True
                        btnRead.Enabled = True
                    Case Else
                        cboWakeUpDay.Enabled = False
                        dtWakeUpTime.Enabled = False
                        grdWakupCall.Enabled = False
                        btnNew.Enabled = False
                        grdRmAllocation.Enabled = False
                        btnPending.Enabled = False
                        btnRead.Enabled = False
                End Select
            End If
            Cursor.Current = Cursors.Arrow
        End If
    End Sub
    ''' <summary>
    ''' Clears user data and text in columns 0 to 8 of every data row but keeps the row count.
    ''' grdRmAllocation_Click checks column 0 so it skips these blank rows.
    ''' </summary>
    Private Sub ClearRoomAllocationGrid()
        For r As Integer = 1 To grdRmAllocation.Rows.Count - 1
            grdRmAllocation.Rows(r).Clear(ClearFlags.UserData)
            grdRmAllocation(r, 0) = ""
            grdRmAllocation(r, 1) = ""
            grdRmAllocation(r, 2) = ""
            grdRmAllocation(r, 3) = ""
            grdRmAllocation(r, 4) = ""
            grdRmAllocation(r, 5) = ""
            grdRmAllocation(r, 6) = ""
            grdRmAllocation(r, 7) = ""
            grdRmAllocation(r, 8) = ""
        Next
    End Sub

    ''' <summary>
    ''' Reloads grdRmAllocation for the selected reservation. Clear(ClearFlags.All) also wipes
    ''' styles, so layout and captions are rebuilt on each call. Columns 0 and 1 are hidden and hold
    ''' ResMsgID and ResFolioID. PENDING shows the mark-as-read column 6, and READ shows the read
    ''' date and reader in columns 7 and 8. Pending rows have null ReadDate and ReadByID, and read
    ''' rows have both set.
    ''' </summary>
    Private Sub PopulategrdRmAllocation(ByVal MsgType As eMsgType)
        With grdRmAllocation
            .Clear(ClearFlags.All)
            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor
            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).StyleNew.BackColor = Utility.GridFrozenColColor
            .Cols(0).Visible = False
            .Cols(1).Visible = False
            .Cols(2).Width = 400
            .Cols(3).Width = 80
            .Cols(4).Width = 80
            .Cols(5).Width = 80
            .Cols(6).Width = 160
            .Cols(7).Width = 125
            .Cols(8).Width = 90
            .Cols(2).Caption = m_sMsg_7_Message
            .Cols(3).Caption = m_sMsg_4_Date
            .Cols(4).Caption = m_sMsg_4_Time
            .Cols(5).Caption = m_sMsg_5_Clerk
            .Cols(6).Caption = m_sMsg_12_Mark_As_Read
            .Cols(7).Caption = m_sMsg_9_Read_Date
            .Cols(8).Caption = m_sMsg_7_Read_By
            If MsgType = eMsgType.PENDING Then
                .Cols(6).Visible = True
                .Cols(7).Visible = False
                .Cols(8).Visible = False
            Else
                .Cols(6).Visible = False
                .Cols(7).Visible = True
                .Cols(8).Visible = True
            End If
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            .Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .Cols(4).TextAlign = TextAlignEnum.CenterCenter
            .Cols(5).TextAlign = TextAlignEnum.CenterCenter
            .Cols(7).TextAlign = TextAlignEnum.CenterCenter
            .Cols(8).TextAlign = TextAlignEnum.CenterCenter
            .AllowEditing = False
            .Cols(2).StyleNew.WordWrap = True
            .Cols(6).AllowSorting = False
        End With

        Dim I As Integer

        If MsgType = eMsgType.PENDING Then
            ' The old table is emptied or created, but the query below replaces it with the
            ' returned table either way.
            If m_dtPBXMessages_Pending IsNot Nothing Then
                m_dtPBXMessages_Pending.Clear()
            Else
                m_dtPBXMessages_Pending = New DataTable("ResMessages")
            End If
            Dim row As DataRow
            ' Uses m_iSelectedRSFID, which the selection handlers take from hidden column 13.
            m_dtPBXMessages_Pending = PBX.PBXMessages(m_iSelectedRSFID.ToString, " WHERE ReadDate IS NULL AND ReadByID IS NULL ")
            ClearRoomAllocationGrid()
            If m_dtPBXMessages_Pending.Rows.Count > 0 Then
                I = 1
                ' Grid rows are sized only when messages exist. With none, the rows left from the
                ' previous list remain, now blank.
                grdRmAllocation.Rows.Count = m_dtPBXMessages_Pending.Rows.Count + 1
                For Each row In m_dtPBXMessages_Pending.Rows
                    grdRmAllocation.Item(I, 0) = row.Item("ResMsgID")
                    grdRmAllocation.Item(I, 1) = row.Item("ResFolioID")
                    grdRmAllocation.Item(I, 2) = row.Item("Message")
                    grdRmAllocation.Item(I, 3) = CDate(row.Item("MsgDate")).ToShortDateString
                    grdRmAllocation.Item(I, 4) = CDate(row.Item("MsgDate")).ToShortTimeString
                    grdRmAllocation.Item(I, 5) = row.Item("EnteredBy")
                    ' Column 6 holds the image that is clicked to mark a message read, and each
                    ' row is the image height plus 2 pixels so the image fits.
                    grdRmAllocation.SetCellImage(I, 6, Globals.Translate.GetTranslatedImage("frmPics", "pbRemove"))
                    grdRmAllocation.Rows(I).Height = Globals.Translate.GetTranslatedImage("frmPics", "pbRemove").Height + 2
                    grdRmAllocation.Cols(6).ImageAlign = ImageAlignEnum.CenterCenter
                    grdRmAllocation.Item(I, 7) = ""
                    grdRmAllocation.Item(I, 8) = ""
                    I = I + 1

                Next
            End If

        Else
            If m_dtPBXMessages_Read IsNot Nothing Then
                m_dtPBXMessages_Read.Clear()
            Else
                m_dtPBXMessages_Read = New DataTable("ResMessages")
            End If
            Dim row As DataRow
            ' The read list takes ResSubFolioID from m_dsGuestInfo at m_iSelectedGuestIndex. That
            ' is the same value as m_iSelectedRSFID whenever the index search matched.
            m_dtPBXMessages_Read = PBX.PBXMessages(CStr(m_dsGuestInfo.Tables(0).Rows(m_iSelectedGuestIndex).Item("ResSubFolioID")), " WHERE ReadDate IS NOT NULL AND ReadByID IS NOT NULL ")
            If m_dtPBXMessages_Read.Rows.Count > 0 Then
                I = 1
                grdRmAllocation.Rows.Count = m_dtPBXMessages_Read.Rows.Count + 1
                For Each row In m_dtPBXMessages_Read.Rows
                    grdRmAllocation.Item(I, 0) = row.Item("ResMsgID")
                    grdRmAllocation.Item(I, 1) = row.Item("ResFolioID")
                    grdRmAllocation.Item(I, 2) = row.Item("Message")
                    grdRmAllocation.Item(I, 3) = CDate(row.Item("MsgDate")).ToShortDateString
                    grdRmAllocation.Item(I, 4) = CDate(row.Item("MsgDate")).ToShortTimeString
                    grdRmAllocation.Item(I, 5) = row.Item("EnteredBy")
                    ' Read date and time are joined with three spaces, and
                    ' grdRmAllocation_DoubleClick parses this text back with CDate.
                    grdRmAllocation.Item(I, 7) = CDate(row.Item("ReadDate")).ToShortDateString & "   " & CDate(row.Item("ReadDate")).ToShortTimeString
                    grdRmAllocation.Item(I, 8) = row.Item("ReadBy")
                    I = I + 1
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Marks one pending message read when column 6 is clicked on a data row with a ResMsgID. The
    ''' read time is the accounting date with the local clock's hour and minute and 0 seconds; for
    ''' example, accounting day D and clock 23:45:30 give D 23:45. Pending messages are then queried
    ''' again, and the clicked row is removed from the grid rather than reloading the list.
    ''' </summary>
    Private Sub grdRmAllocation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRmAllocation.Click
        ' And evaluates both of the first tests, and AndAlso reads column 0 only when both pass,
        ' so the header row is never parsed.
        If grdRmAllocation.ColSel = 6 And grdRmAllocation.RowSel > 0 AndAlso Trim(CStr(grdRmAllocation.GetData(grdRmAllocation.Row, 0))) <> "" Then
            Dim CurrentDate As DateTime
            Dim time As DateTime
            Dim ReadDateTime As DateTime
            CurrentDate = Nothing
            time = Nothing
            time = Now()
            CurrentDate = Utility.AccountingTimeStamp()
            ReadDateTime = New DateTime(CurrentDate.Year, CurrentDate.Month, CurrentDate.Day, time.Hour, time.Minute, 0)
            PBX.UpdateMessageStatus(CInt(grdRmAllocation.GetData(grdRmAllocation.Row, 0)), ReadDateTime, Globals.VM_EmpLogIn.EmployeeID)
            m_dtPBXMessages_Pending = PBX.PBXMessages(m_iSelectedRSFID.ToString, " WHERE ReadDate IS NULL AND ReadByID IS NULL ")
            ' The controller gets the clear signal only when the message just marked was the last
            ' pending one and the guest is checked in.
            If m_dtPBXMessages_Pending.Rows.Count = 0 Then
                If m_dsGuestInfo.Tables(0).Rows(m_iSelectedGuestIndex).Item("STATUS") = m_sMsg_2_UC_IN Then
                    ' Clear the Message Indicator On the Room Controller
                    Globals.DeviceServer.sbSend(enFNCodesToSRV.PBX, "PBX~" & enAction.PBXMsg.ToString() & "~" & Trim(cboRoom.Text) & "~0")
                End If
            End If
            grdRmAllocation.Rows.Remove(grdRmAllocation.Row)
        End If

    End Sub
    ''' <summary>
    ''' Blanks columns 0 to 4 and sets the Integer ID column to 0 for every data row, keeping the
    ''' row count.
    ''' </summary>
    Private Sub ClearWakeupCallsGrid()
        For r As Integer = 1 To grdWakupCall.Rows.Count - 1
            grdWakupCall(r, 0) = ""
            grdWakupCall(r, 1) = ""
            grdWakupCall(r, 2) = ""
            grdWakupCall(r, 3) = ""
            grdWakupCall(r, 4) = ""
            grdWakupCall(r, 5) = 0
        Next
    End Sub

    ''' <summary>
    ''' Lists wake-up calls for m_GuestResID whose WakeupDate falls between 00:00:00 on arrival day
    ''' and 23:59:59 on departure day; for example, arrival A and departure B cover A 00:00 to B
    ''' 23:59. The range goes into the WHERE text as Globals.VM_Date.ToSql date strings plus short
    ''' time text. The room passed is cboRoom.SelectedValue, so the combo must hold the selected
    ''' room.
    ''' </summary>
    Private Sub PopulategrdWakeupCall()
        Dim CurrentTimeStamp As DateTime
        Dim ResStartDateTime As DateTime
        Dim ArriveDate As DateTime
        Dim DepartureDate As DateTime
        Dim ResEndDateTime As DateTime
        Dim row As DataRow
        ArriveDate = PBX.GetArriveDate(m_GuestResID)
        ResStartDateTime = New DateTime(ArriveDate.Year, ArriveDate.Month, ArriveDate.Day, 0, 0, 0)
        DepartureDate = PBX.GetDepartureDate(m_GuestResID)
        ResEndDateTime = New DateTime(DepartureDate.Year, DepartureDate.Month, DepartureDate.Day, 23, 59, 59)

        CurrentTimeStamp = Utility.AccountingTimeStamp
        Dim StartOfDayTimeStamp As New DateTime(CurrentTimeStamp.Year, CurrentTimeStamp.Month, CurrentTimeStamp.Day, 0, 0, 0)

        If m_dtWakeUpCalls IsNot Nothing Then
            m_dtWakeUpCalls.Clear()
        End If
        m_dtWakeUpCalls = PBX.PBXWakeUpCalls(CInt(cboRoom.SelectedValue), " WHERE ResID=" & m_GuestResID & " AND (WakeupDate Between '" & Globals.VM_Date.ToSql(ResStartDateTime) & " " & ResStartDateTime.ToShortTimeString & "' AND '" & Globals.VM_Date.ToSql(ResEndDateTime) & " " & ResEndDateTime.ToShortTimeString & "') " & " ORDER BY RoomNumber")
        ClearWakeupCallsGrid()
        If m_dtWakeUpCalls.Rows.Count > 0 Then
            Dim I As Integer = 1
            ' Rows are resized only when calls exist. Hidden columns 3 to 5 keep the entry date,
            ' the entry time and WakeUpCallID.
            grdWakupCall.Rows.Count = m_dtWakeUpCalls.Rows.Count + 1
            For Each row In m_dtWakeUpCalls.Rows
                grdWakupCall.Item(I, 0) = CDate(row.Item("WakeUpDate")).ToShortDateString
                grdWakupCall.Item(I, 1) = CDate(row.Item("WakeUpDate")).ToShortTimeString
                grdWakupCall.Item(I, 2) = row.Item("EnteredByName")
                grdWakupCall.Item(I, 3) = CDate(row.Item("EnteredDate")).ToShortDateString
                grdWakupCall.Item(I, 4) = CDate(row.Item("EnteredDate")).ToShortTimeString
                grdWakupCall.Item(I, 5) = CInt(row.Item("WakeUpCallID"))
                I = I + 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' The Delete key removes the selected wake-up call, and rows with an empty clerk column are
    ''' blank leftovers that are ignored. For a checked-in guest the PBX gets the room with 0000 in
    ''' the time field, where pbAddNew_Click sends HHmm, and this is sent before the database
    ''' change. The list is reloaded afterwards.
    ''' </summary>
    Private Sub grdWakupCall_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdWakupCall.KeyDown
        If e.KeyCode = Keys.Delete Then
            If grdWakupCall.Row > 0 Then
                If Trim(CStr(grdWakupCall.Item(grdWakupCall.Row, 2))) <> "" Then
                    If m_dsGuestInfo.Tables(0).Rows(m_iSelectedGuestIndex).Item("STATUS") = m_sMsg_2_UC_IN Then
                        Globals.DeviceServer.sbSend(enFNCodesToSRV.PBX, "PBX~" & enAction.PBXWakeup.ToString() & "~" & Trim(cboRoom.Text) & "~0000")
                    End If
                    Dim dvwWakeUpCalls As DataView

                    ' Filters on the WakeUpCallID in hidden column 5. Only matching current rows
                    ' are deleted, and if none match, nothing changes in the database.
                    dvwWakeUpCalls = New DataView(m_dtWakeUpCalls, "WakeUpCallID=" & CStr(grdWakupCall.GetData(grdWakupCall.Row, 5)), "WakeUpCallID", DataViewRowState.CurrentRows)

                    Dim drv As DataRowView
                    For Each drv In dvwWakeUpCalls
                        drv.Delete()
                    Next

                    DataGlobals.Tables.Update(m_dtWakeUpCalls)
                    ' AcceptChanges after Update drops the deleted rows from the table's pending
                    ' changes.
                    m_dtWakeUpCalls.AcceptChanges()
                    PopulategrdWakeupCall()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows read messages and switches the button images so Read appears as the active list.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        btnNew.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbNewMSG_G")
        btnPending.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPendingMSG_G")
        btnRead.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbReadMSG_B")
        PopulategrdRmAllocation(eMsgType.READ)
    End Sub

    ''' <summary>
    ''' Adds a message for the selected reservation. The dialog is given 'First, Last' from
    ''' m_dsGuestInfo at m_iSelectedGuestIndex. On OK a row is added to m_dtPBXMessages_Pending and
    ''' saved through DataGlobals.Tables.Update. MsgDate joins the accounting date with the local
    ''' hour and minute, seconds 0. A checked-in guest's room then gets the message-light signal,
    ''' and the pending list reloads.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim frm As New frmFroPBXGueMsg
        Dim rowMSGDesc As String
        btnNew.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbNewMSG_B")
        btnPending.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPendingMSG_G")
        btnRead.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbReadMSG_G")
        rowMSGDesc = CStr(m_dsGuestInfo.Tables(0).Rows(m_iSelectedGuestIndex).Item("FirstName"))
        rowMSGDesc = rowMSGDesc & ", " & m_dsGuestInfo.Tables(0).Rows(m_iSelectedGuestIndex).Item("LastName")
        frm.SetMessageForName(rowMSGDesc)
        If frm.ShowDialog() = DialogResult.OK Then
            Dim sMsg As String = frm.m_sMessage
            Dim CurrentDateTime As DateTime
            Dim CurrentDate As DateTime
            Dim time As DateTime
            CurrentDate = Nothing
            time = Nothing
            time = Now()
            CurrentDate = Utility.AccountingTimeStamp()
            CurrentDateTime = New DateTime(CurrentDate.Year, CurrentDate.Month, CurrentDate.Day, time.Hour, time.Minute, 0)
            Dim dr As DataRow = m_dtPBXMessages_Pending.NewRow
            dr("ResFolioID") = m_iSelectedRSFID
            dr("ResID") = m_GuestResID
            dr("MsgDate") = CurrentDateTime
            dr("EnteredByID") = Globals.VM_EmpLogIn.EmployeeID
            dr("Message") = sMsg
            dr("ReadDate") = DBNull.Value
            dr("ReadByID") = DBNull.Value
            m_dtPBXMessages_Pending.Rows.Add(dr)
            DataGlobals.Tables.Update(m_dtPBXMessages_Pending)
            ' AcceptChanges marks the saved row unchanged, so a later Update on this table does
            ' not insert it again.
            m_dtPBXMessages_Pending.AcceptChanges()
            If m_dsGuestInfo.Tables(0).Rows(m_iSelectedGuestIndex).Item("STATUS") = m_sMsg_2_UC_IN Then
                ' Send a message for the Room Controller to show the Message Light
                Globals.DeviceServer.sbSend(enFNCodesToSRV.PBX, "PBX~" & enAction.PBXMsg.ToString() & "~" & Trim(cboRoom.Text) & "~1")
            End If
            btnNew.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbNewMSG_G")
            btnPending.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPendingMSG_B")
            btnRead.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbReadMSG_G")
            PopulategrdRmAllocation(eMsgType.PENDING)
        End If

    End Sub

    ''' <summary>
    ''' Shows pending messages and switches the button images so Pending appears as the active list.
    ''' </summary>
    Private Sub btnPending_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPending.Click
        btnNew.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbNewMSG_G")
        btnPending.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPendingMSG_B")
        btnRead.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbReadMSG_G")
        PopulategrdRmAllocation(eMsgType.PENDING)
    End Sub

    ''' <summary>
    ''' Opens the wake-up summary for m_iSelectedRoomID, which is 0 after cboRoom_Click until a room
    ''' or a guest row sets it.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim frm As New frmFroPBXwakeupSum
        frm.RoomID = m_iSelectedRoomID
        frm.ShowDialog()

    End Sub
    ''' <summary>
    ''' Enter or Tab searches reservations by name, limited to statuses IN, GTD and HLD. Text with a
    ''' comma is split into a last name before it and a first name after it. For example, 'Smith,
    ''' Jo' gives last name 'Smith' and first-name filter LIKE 'Jo%', with single quotes doubled for
    ''' the SQL literal. Without a comma the whole text is the last name.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            If Trim(txtLName.Text) <> "" Then
                Dim dst As New DataSet
                Dim sName As String
                Dim sGuestFName As String
                Dim sGuestLName As String
                Dim iPos As Integer

                m_FormState = eFormState.SEL_FROM_GUEST_GRID

                iPos = InStr(txtLName.Text, ",")
                If iPos <> 0 Then
                    sGuestLName = Mid$(Trim(txtLName.Text), 1, iPos - 1)
                    sGuestFName = Mid$(Trim(txtLName.Text), iPos + 1)
                    dst = Reservation.GetGuestReservationsByLName(sGuestLName, "WHERE STATUS IN ('IN','GTD','HLD') AND FirstName LIKE '" & Replace(Trim(sGuestFName), "'", "''") & "%' ")
                Else
                    dst = Reservation.GetGuestReservationsByLName(txtLName.Text, "WHERE STATUS IN ('IN','GTD','HLD')")
                End If
                ' The typed name is saved here because ClearGridsAndFields empties txtLName, and
                ' it is put back straight after.
                sName = txtLName.Text
                ClearGridsAndFields()
                txtLName.Text = sName
                PopulateGuestInfo(m_GuestID, dst)
                If dst.Tables(0).Rows.Count > 0 Then
                    ' txtLName.Leave is detached while focus moves to the grid, so it does not
                    ' run its own search.
                    RemoveHandler txtLName.Leave, AddressOf txtLName_Leave
                    grdGuestInfo.Focus()
                    AddHandler txtLName.Leave, AddressOf txtLName_Leave
                    ' Selecting row 1, columns 2 to 6, raises RowColChange, which loads the first
                    ' reservation's details and lists.
                    grdGuestInfo.Select(1, 2, 1, 6)
                Else
                    ' With no match, the box is emptied and keeps focus for a new search.
                    txtLName.Text = ""
                    txtLName.Focus()
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Toggles DND for the room in cboRoom. The new state goes to the room controller only for a
    ''' checked-in guest, with the txtLName text passed through Utility.OnlyAlphaNumeric. It is
    ''' always saved with PBX.UpdateDNDStatusByRoomNumber. Every row for that room in m_dsGuestInfo
    ''' and grdGuestInfo then gets 1 or 0, so selecting a row again shows the new state.
    ''' </summary>
    Private Sub pbDND_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDND.Click
        Dim DNDValue As Integer
        If cboRoom.Text <> String.Empty Then
            ' The new state is the inverse of the state the button shows. Room lookups, guest
            ' row selection and this handler set the button's color and text.
            m_DNDflag = Not (pbDND.ForeColor = Color.Red)
            If m_DNDflag Then
                pbDND.ForeColor = Color.Red
                pbDND.Refresh()
                pbDND.Text = m_sMsg_3_UC_DND
                If m_dsGuestInfo.Tables(0).Rows(m_iSelectedGuestIndex).Item("STATUS") = m_sMsg_2_UC_IN Then
                    ' We are sending 1 to lit DND if the room is occupied
                    Globals.DeviceServer.sbSend(enFNCodesToSRV.PBX, "PBX~" & enAction.DoNotDisturb.ToString() & "~" & Trim(cboRoom.Text) & "~1~" & Utility.OnlyAlphaNumeric(Trim(txtLName.Text), True, False))
                End If

            Else
                pbDND.ForeColor = Color.Black
                pbDND.Text = m_sMsg_7_UC_DND_OFF
                pbDND.Refresh()
                If m_dsGuestInfo.Tables(0).Rows(m_iSelectedGuestIndex).Item("STATUS") = m_sMsg_2_UC_IN Then
                    ' We are sending a 0 to turn off the DND light if the room is occupied.
                    Globals.DeviceServer.sbSend(enFNCodesToSRV.PBX, "PBX~" & enAction.DoNotDisturb.ToString() & "~" & Trim(cboRoom.Text) & "~0~" & Utility.OnlyAlphaNumeric(Trim(txtLName.Text), False, False))
                End If
            End If
            PBX.UpdateDNDStatusByRoomNumber(Trim(cboRoom.Text), m_DNDflag)
            Dim I As Integer = 0
            If m_DNDflag Then
                DNDValue = 1
            Else
                DNDValue = 0
            End If
            With m_dsGuestInfo.Tables(0)
                While I < .Rows.Count

                    ' Room IDs are compared here as trimmed strings, while the grid loop below
                    ' compares column 11 with SelectedValue as numbers.
                    If Trim(CStr(.Rows(I).Item("ROOMID"))) = Trim(CStr(cboRoom.SelectedValue)) Then
                        .Rows(I).Item("DoNotDisturb") = DNDValue
                    End If
                    I = I + 1
                End While
            End With
            ' We need to Update the Value of DND in the grid Guest Info
            I = 1
            While I < grdGuestInfo.Rows.Count
                If CInt(grdGuestInfo.GetData(I, 11)) = cboRoom.SelectedValue Then
                    grdGuestInfo(I, 12) = DNDValue
                End If
                I = I + 1
            End While


        Else
            MsgBox(m_sMsg_36_Cannot_set_DND_No_room_is_selected, MsgBoxStyle.Information)
        End If
    End Sub
    ''' <summary>
    ''' Same search as txtLName_KeyDown when focus leaves the box, but with no status filter, so
    ''' reservations of every status are listed. On a match, focusing the grid raises
    ''' grdGuestInfo_Enter to fill the details.
    ''' </summary>
    Private Sub txtLName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLName.Leave
        If Trim(txtLName.Text) <> "" Then
            Dim dst As New DataSet
            Dim sGuestFName As String
            Dim sGuestLName As String
            Dim iPos As Integer
            Dim sName As String
            m_FormState = eFormState.SEL_FROM_GUEST_GRID

            iPos = InStr(txtLName.Text, ",")
            If iPos <> 0 Then
                sGuestLName = Mid$(Trim(txtLName.Text), 1, iPos - 1)
                sGuestFName = Mid$(Trim(txtLName.Text), iPos + 1)
                dst = Reservation.GetGuestReservationsByLName(sGuestLName, "WHERE FirstName LIKE '" & Replace(Trim(sGuestFName), "'", "''") & "%' ")
            Else
                dst = Reservation.GetGuestReservationsByLName(txtLName.Text, "")
            End If
            sName = txtLName.Text
            ClearGridsAndFields()
            txtLName.Text = sName
            PopulateGuestInfo(m_GuestID, dst)
            If dst.Tables(0).Rows.Count > 0 Then
                grdGuestInfo.Focus()
            Else
                txtLName.Text = ""
                txtLName.Focus()
            End If
        End If


    End Sub
    ''' <summary>
    ''' Loads reservations for a room number and shows them. Only the first row's STATUS code is
    ''' mapped to its display string, for example 'IN' to m_sMsg_2_UC_IN, so the status checks
    ''' elsewhere match it. With no rows, Rows(0) throws, the empty Catch skips the mapping, and the
    ''' grid is left blank.
    ''' </summary>
    Private Sub GetGuestReservationsByRoomNumber(ByVal sRoomNumber As String)

        Dim dst As New DataSet
        dst = Reservation.GetGuestReservationsByRoomNumber(sRoomNumber, "")

        Try
            Select Case dst.Tables(0).Rows(0).Item("STATUS")
                Case "GTD"
                    dst.Tables(0).Rows(0).Item("STATUS") = m_sMsg_3_UC_GTD
                Case "OUT"
                    dst.Tables(0).Rows(0).Item("STATUS") = m_sMsg_3_UC_OUT
                Case "IN"
                    dst.Tables(0).Rows(0).Item("STATUS") = m_sMsg_2_UC_IN
                Case "HLD"
                    dst.Tables(0).Rows(0).Item("STATUS") = m_sMsg_3_UC_HLD
                Case "CXL"
                    dst.Tables(0).Rows(0).Item("STATUS") = m_sMsg_3_UC_CXL
            End Select
        Catch ex As Exception

        End Try

        PopulateGuestInfo(m_GuestID, dst)
        If dst.Tables(0).Rows.Count > 0 Then
            grdGuestInfo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Binds cboRoom to rooms from the Room table, showing RoomNumber and using RoomID as the
    ''' value. A blank item with ID -1 goes first, so SelectedIndex 0 means no room, and the change
    ''' handlers treat any index above 0 as a real room.
    ''' </summary>
    Private Sub PopulateRoomsCombo()

        marrRooms = Utility.BuildComboArray("Room", "RoomNumber", "RoomID", "", "", "", "", True)
        marrRooms.Insert(0, New ComboArray("", -1))
        cboRoom.DataSource = marrRooms
        cboRoom.DisplayMember = "Description"
        cboRoom.ValueMember = "ID"
        AddHandler cboRoom.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub
    ''' <summary>
    ''' Returns the index of the first combo item whose trimmed Description equals the trimmed room
    ''' text, or -1 if none does. For example, ' 101 ' finds the item '101'. An empty string would
    ''' match the blank item at index 0, so callers reject empty text first.
    ''' </summary>
    Private Function GetRoomIndex(ByVal sRoom As String) As Integer
        Dim i As Integer = 0
        Dim bFound As Boolean
        Dim sRoomTrimmed As String = Trim(sRoom)

        Do While i < cboRoom.Items.Count
            If Trim(cboRoom.Items.Item(i).Description) = sRoomTrimmed Then
                bFound = True
                Exit Do
            End If
            i = i + 1
        Loop
        If Not bFound Then
            i = -1
        End If
        Return i

    End Function

    ''' <summary>
    ''' When focus leaves the combo on a known room that differs from the selected guest's room,
    ''' clears the form, loads that room's reservations and shows its stored DND state. Leaving on
    ''' the same room does not reload, so the current selection stays. cboRoom_Click empties
    ''' m_sCurrentRoomNumber, so a leave after a click reloads.
    ''' </summary>
    Private Sub cboRoom_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRoom.Leave
        Dim sRoom As String
        sRoom = Trim(cboRoom.Text)
        If (sRoom <> m_sCurrentRoomNumber) Then
            If (sRoom <> "" And (GetRoomIndex(sRoom) <> -1)) Then

                ClearGridsAndFields()
                GetGuestReservationsByRoomNumber(cboRoom.Text)
                m_DNDflag = PBX.GetDNDStatusByRoomNumber(Trim(cboRoom.Text))
                If m_DNDflag Then
                    pbDND.ForeColor = Color.Red
                    pbDND.Text = m_sMsg_3_UC_DND
                Else
                    pbDND.ForeColor = Color.Black
                    pbDND.Text = m_sMsg_7_UC_DND_OFF
                End If
                pbDND.Refresh()
                grdGuestInfo.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Acts on a committed list choice only in NORMAL state with the list closed. In
    ''' SEL_FROM_GUEST_GRID it skips the lookup. A different room reloads reservations and DND
    ''' state, and index 0 clears the form and disables DND. The state is set to NORMAL at the end
    ''' in every case, so one skipped event consumes the flag.
    ''' </summary>
    Private Sub cboRoom_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRoom.SelectionChangeCommitted
        If Not m_bFormLoaded Then Exit Sub
        If m_FormState = eFormState.NORMAL Then
            If Not cboRoom.DroppedDown Then
                If cboRoom.SelectedIndex > 0 Then
                    If (m_iSelectedRoomID <> cboRoom.SelectedValue) Then
                        m_iSelectedRoomID = CInt(cboRoom.SelectedValue)
                        ClearGridsAndFields()
                        GetGuestReservationsByRoomNumber(cboRoom.Text)
                        m_DNDflag = PBX.GetDNDStatusByRoomNumber(Trim(cboRoom.Text))
                        If m_DNDflag Then
                            pbDND.ForeColor = Color.Red
                            pbDND.Text = m_sMsg_3_UC_DND
                        Else
                            pbDND.ForeColor = Color.Black
                            pbDND.Text = m_sMsg_7_UC_DND_OFF
                        End If
                        pbDND.Refresh()

                    End If
                Else
                    m_iSelectedRoomID = CInt(cboRoom.SelectedValue)
                    ClearGridsAndFields()
                    pbDND.ForeColor = Color.Black
                    pbDND.Text = m_sMsg_7_UC_DND_OFF
                    pbDND.Enabled = False
                End If
            End If
        End If
        m_FormState = eFormState.NORMAL

    End Sub
    ''' <summary>
    ''' Same rules as cboRoom_SelectionChangeCommitted for index changes. It also enables or
    ''' disables DND according to whether txtStatus equals m_sMsg_2_UC_IN after the lookup.
    ''' </summary>
    Private Sub cboRoom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRoom.SelectedIndexChanged
        If Not m_bFormLoaded Then Exit Sub

        If m_FormState = eFormState.NORMAL Then
            If Not cboRoom.DroppedDown Then
                If cboRoom.SelectedIndex > 0 Then
                    If (m_iSelectedRoomID <> cboRoom.SelectedValue) Then
                        m_iSelectedRoomID = CInt(cboRoom.SelectedValue)
                        ClearGridsAndFields()
                        GetGuestReservationsByRoomNumber(cboRoom.Text)
                        m_DNDflag = PBX.GetDNDStatusByRoomNumber(Trim(cboRoom.Text))
                        If m_DNDflag Then
                            pbDND.ForeColor = Color.Red
                            pbDND.Text = m_sMsg_3_UC_DND
                        Else
                            pbDND.ForeColor = Color.Black
                            pbDND.Text = m_sMsg_7_UC_DND_OFF
                        End If
                        pbDND.Refresh()
                        If txtStatus.Text = m_sMsg_2_UC_IN Then
                            pbDND.Enabled = True
                        Else
                            pbDND.Enabled = False
                        End If

                    End If
                Else
                    m_iSelectedRoomID = CInt(cboRoom.SelectedValue)
                    ClearGridsAndFields()
                    pbDND.Enabled = False
                End If
            End If
        End If
        m_FormState = eFormState.NORMAL

    End Sub
    ''' <summary>
    ''' Tab or Enter in the combo does the same room lookup as cboRoom_Leave when the typed room is
    ''' known and differs from the current room.
    ''' </summary>
    Private Sub cboRoom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboRoom.KeyDown
        If e.KeyCode = Keys.Tab Or e.KeyCode = Keys.Enter Then
            Dim sRoom As String
            sRoom = Trim(cboRoom.Text)
            If (sRoom <> Trim(m_sCurrentRoomNumber)) Then
                If (sRoom <> "" And (GetRoomIndex(sRoom) <> -1)) Then

                    ClearGridsAndFields()
                    GetGuestReservationsByRoomNumber(cboRoom.Text)
                    sRoom = Trim(m_sCurrentRoomNumber)
                    m_DNDflag = PBX.GetDNDStatusByRoomNumber(Trim(cboRoom.Text))
                    If m_DNDflag Then
                        pbDND.ForeColor = Color.Red
                        pbDND.Text = m_sMsg_3_UC_DND
                    Else
                        pbDND.ForeColor = Color.Black
                        pbDND.Text = m_sMsg_7_UC_DND_OFF
                    End If
                    pbDND.Refresh()

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Resetting both values makes the next selection, leave or key handler treat any room as new
    ''' and reload it.
    ''' </summary>
    Private Sub cboRoom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRoom.Click
        m_iSelectedRoomID = 0
        m_sCurrentRoomNumber = ""
    End Sub
    ''' <summary>
    ''' Adds a wake-up call for the selected reservation. It runs only after load, when the wake-up
    ''' controls are enabled (a checked-in row is selected) and a real room is chosen. The call time
    ''' is the cboWakeUpDay date with the picker's hour and minute. It is refused if later than
    ''' 23:59:59 on departure day or earlier than now, where now is the accounting date with the
    ''' local clock's hour and minute.
    ''' </summary>
    Private Sub pbAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAddNew.Click

        If m_bFormLoaded Then
            If cboWakeUpDay.Enabled And dtWakeUpTime.Enabled Then
                If cboRoom.SelectedValue > 0 Then
                    ' We need at least one row selected in Guest Info so that
                    ' We can get the RoomID
                    If m_iSelectedRoomID <> CInt(cboRoom.SelectedValue) Then
                        m_iSelectedRoomID = CInt(cboRoom.SelectedValue)
                    End If

                Else
                    MsgBox(m_sMsg_26_Please_Select_a_valid_Room, MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
                Dim WakeUpDateTime As DateTime
                Dim ResStartDateTime As DateTime
                Dim ResEndDateTime As DateTime
                Dim CurrentTimeStamp As DateTime
                Dim CurrentDate As DateTime
                Dim time As DateTime
                Dim ArriveDate As DateTime
                Dim DepartureDate As DateTime
                CurrentDate = Nothing
                time = Nothing
                ' CDate parses the combo text in the current culture; Load wrote that text with
                ' ToShortDateString.
                CurrentDate = CDate(cboWakeUpDay.Text)
                WakeUpDateTime = New DateTime(CurrentDate.Year, CurrentDate.Month, CurrentDate.Day, dtWakeUpTime.Value.Hour, dtWakeUpTime.Value.Minute, 0)
                time = Now()
                CurrentDate = Utility.AccountingTimeStamp()
                CurrentTimeStamp = New DateTime(CurrentDate.Year, CurrentDate.Month, CurrentDate.Day, time.Hour, time.Minute, 0)

                ArriveDate = PBX.GetArriveDate(m_GuestResID)
                ResStartDateTime = New DateTime(ArriveDate.Year, ArriveDate.Month, ArriveDate.Day, 0, 0, 1)
                DepartureDate = PBX.GetDepartureDate(m_GuestResID)
                ResEndDateTime = New DateTime(DepartureDate.Year, DepartureDate.Month, DepartureDate.Day, 23, 59, 59)

                ' Example: departure day B and a wake-up at B+1 06:00 is later than B 23:59:59, so
                ' the call is refused and the departure date is shown.
                If ResEndDateTime < WakeUpDateTime Then
                    Dim guestname As String
                    guestname = CStr(m_dsGuestInfo.Tables(0).Rows(m_iSelectedGuestIndex).Item("FirstName"))
                    guestname = guestname & " " & m_dsGuestInfo.Tables(0).Rows(m_iSelectedGuestIndex).Item("LastName")
                    MsgBox(m_sMsg_23_Cannot_set_WakeUp_Call & " " & vbCrLf & vbCrLf & guestname & " " & m_sMsg_10_LC_departs_on & " " & DepartureDate.ToShortDateString & ".", MsgBoxStyle.Information)

                ElseIf WakeUpDateTime < CurrentTimeStamp Then
                    MsgBox(m_sMsg_23_Cannot_set_WakeUp_Call, MsgBoxStyle.Information)
                Else
                    If MsgBox(m_sMsg_41_Would_you_like_to_Leave_a_wakeup_Call_f & " " & vbCrLf & vbCrLf & Trim(cboWakeUpDay.Text) & " " & dtWakeUpTime.Value.ToShortTimeString & "?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' A result of 0 shows the error message; the PBX is told only after a
                        ' non-zero result.
                        If PBX.AddNewWakeUpCall(WakeUpDateTime, m_iSelectedRoomID, Globals.VM_EmpLogIn.EmployeeID, CurrentTimeStamp, m_GuestResID) = 0 Then
                            MsgBox(m_sMsg_5_Error, MsgBoxStyle.OkOnly)
                        Else
                            ' Hour and minute are padded to two digits each, so 7:05 becomes
                            ' '0705' and 14:30 becomes '1430'.
                            Dim sHr As String
                            Dim sMin As String
                            sHr = CStr(WakeUpDateTime.Hour)
                            If Len(sHr) = 1 Then
                                sHr = "0" & sHr
                            End If
                            sMin = CStr(WakeUpDateTime.Minute)
                            If Len(sMin) = 1 Then
                                sMin = "0" & sMin
                            End If
                            If m_dsGuestInfo.Tables(0).Rows(m_iSelectedGuestIndex).Item("STATUS") = m_sMsg_2_UC_IN Then
                                Globals.DeviceServer.sbSend(enFNCodesToSRV.PBX, "PBX~" & enAction.PBXWakeup.ToString() & "~" & Trim(cboRoom.Text) & "~" & sHr & sMin)
                            End If

                        End If
                        ' The list reloads after every confirmed attempt, whether it succeeded or
                        ' not.
                        PopulategrdWakeupCall()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the message viewer for a data row that has message text, and the posted date is parsed
    ''' from the date and time columns. The read text is m_sMsg_6_UC_UNREAD when column 7 is DBNull
    ''' or empty, as it is for pending rows. Otherwise the stored 'date   time' text is parsed and
    ''' reformatted.
    ''' </summary>
    Private Sub grdRmAllocation_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRmAllocation.DoubleClick
        Dim frm As New frmFroPBXReadMsg
        If (grdRmAllocation.Row > 0) And (grdRmAllocation.Rows.Count > 1) Then
            If Len(Trim(CStr(grdRmAllocation.Item(grdRmAllocation.Row, 2)))) > 0 Then
                frm.EnteredBy = CStr(grdRmAllocation.Item(grdRmAllocation.Row, 5))
                frm.Message = CStr(grdRmAllocation.Item(grdRmAllocation.Row, 2))
                frm.PostedDate = CDate(grdRmAllocation.Item(grdRmAllocation.Row, 3) & " " & grdRmAllocation.Item(grdRmAllocation.Row, 4))
                If grdRmAllocation.Item(grdRmAllocation.Row, 7) Is Convert.DBNull Then
                    frm.ReadDateText = m_sMsg_6_UC_UNREAD
                ElseIf grdRmAllocation.Item(grdRmAllocation.Row, 7) = "" Then
                    frm.ReadDateText = m_sMsg_6_UC_UNREAD
                Else
                    frm.ReadDateText = CDate(grdRmAllocation.Item(grdRmAllocation.Row, 7)).ToShortDateString & " " & CDate(grdRmAllocation.Item(grdRmAllocation.Row, 7)).ToShortTimeString
                End If
                frm.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' When the day combo is disabled, its colours are forced to black text on white.
    ''' </summary>
    Private Sub cboWakeUpDay_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWakeUpDay.EnabledChanged
        If Not cboWakeUpDay.Enabled Then
            cboWakeUpDay.ForeColor = Color.Black
            cboWakeUpDay.BackColor = Color.White
        End If
    End Sub
End Class
