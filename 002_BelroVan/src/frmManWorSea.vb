' Searches maintenance work orders for rooms and common areas and hands the chosen order's ID to
' whoever opened the form. Load applies the caller's public search settings (dates, combo indexes,
' status) and fills the combos. Each refresh fetches both work order tables, builds a DataView row
' filter from the combos, status radios and dates, saves those choices on frm.WO_Search, and
' redraws the grid with room rows first and area rows after them. Enter and Activated both trigger
' a refresh. A double-click raises SelectSearchID with the hidden ID in column 0, then
' CloseMDIChild. Option Compare Text makes every "=" test against the message strings ignore case.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.FormEvents
Imports BelroVan.Business.Utility


Public Class frmManWorSea

#Region " Messages "
    ''' <summary>
    ''' These strings serve several roles at once: grid headers, the status text shown in column 6,
    ''' the sentinel entries added to the combos, and the values the refresh compares combo text
    ''' against. Changing one changes the sentinel entry and its filter test together, as long as no
    ''' real room or area shares the same text.
    ''' </summary>
    Public m_sMsg_Room_Area As String = "ROOM/ AREA"
    Public m_sMsg_OUT_OF_SERVICE As String = "OUT OF SERVICE"
    Public m_sMsg_BACK_IN_SERVICE As String = "BACK IN SERVICE"
    Public m_sMsg_MAINTENANCE_ITEM As String = "MAINTENANCE ITEM"
    Public m_sMsg_WORK_ORDER_DETAIL As String = "WORK ORDER DETAIL"
    Public m_sMsg_STATUS As String = "STATUS"
    Public m_sMsg_ASSIGNED_TO As String = "ASSIGNED TO"
    Public m_sMsg_All As String = "All"
    Public m_sMsg_EXCLUDE As String = "EXCLUDE"
    Public m_sMsg_PENDING As String = "PENDING"
    Public m_sMsg_COMPLETED As String = "COMPLETED"
#End Region

    ''' <summary>
    ''' Replaced on every refresh by a fresh fetch; the views below are then rebuilt over these
    ''' tables.
    ''' </summary>
    Private mdtManWorSeaRoom As New DataTable
    Private mdtManWorSeaArea As New DataTable
    Private mWorkOrderSearchRoomView As New DataView
    Private mWorkOrderSearchAreaView As New DataView

    ''' <summary>
    ''' Combo data sources, rebuilt only in SetupcboBoxes.
    ''' </summary>
    Private marrRooms As ArrayList
    Private marrCommonAreas As ArrayList
    Private marrAssignedTo As ArrayList

    Private m_bCompleteWOMode As Boolean

    ''' <summary>
    ''' Callers set these before the form loads, because Load copies them into the date box, the
    ''' combos and the radio buttons.
    ''' </summary>
    Public StartDate, EndDate As Date
    ''' <summary>
    ''' The indexes follow the combo layout built in SetupcboBoxes: for rooms and common areas, 0 is
    ''' EXCLUDE, 1 is All, and real entries start at 2.
    ''' </summary>
    Public intcboRooms, intcboCommonArea, intcboAssigned As Integer
    ''' <summary>
    ''' Compared with m_sMsg_PENDING and m_sMsg_COMPLETED in Load; any other value selects the All
    ''' radio button.
    ''' </summary>
    Public strBy As String

    Public Event CloseMDIChild(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event SelectSearchID(ByVal sender As Object, ByVal e As SelectSearchIDEventArgs)

    '760-Support Multiple Companies Connection
    Private frm As New frmMaintenance
#Region " Event Procs "
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As EventArgs)
        RaiseEvent CloseMDIChild(Me, e)
    End Sub

    Protected Overridable Sub SelectSearchRaiseEvent(ByVal e As SelectSearchIDEventArgs)
        RaiseEvent SelectSearchID(Me, e)
    End Sub

    ''' <summary>
    ''' The header row leaves column 0 empty, so GetData returns Nothing there and a double-click on
    ''' it does nothing. Rows.Count &gt; 1 means at least one data row exists. Subscribers get the
    ''' ID before the close request.
    ''' </summary>
    Private Sub grdWorkSearchOrders_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdWorkSearchOrders.DoubleClick
        Dim args As New SelectSearchIDEventArgs

        If grdWorkSearchOrders.Rows.Count > 1 AndAlso grdWorkSearchOrders.GetData(grdWorkSearchOrders.Row, 0) IsNot Nothing Then
            args.WorkOrderID = CInt(grdWorkSearchOrders.GetData(grdWorkSearchOrders.Row, 0))
            SelectSearchRaiseEvent(args)
            RaiseEvent CloseMDIChild(Me, e)
            Me.SendToBack()
        End If
    End Sub

    ''' <summary>
    ''' Combos must be filled before their SelectedIndex is set. Load also runs before the first
    ''' Activated, so the combos exist by the time the refresh reads them.
    ''' </summary>
    Private Sub frmManWorSea_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Utility.GetSysCurrentPeriod()
        Globals.Translate.TranslateForm(Me)


        SetupcboBoxes()
        Me.txtStartDate.Text = Me.StartDate.ToShortDateString
        Me.txtEndDate.Text = Me.EndDate.ToShortDateString
        Me.cboRooms.SelectedIndex = Me.intcboRooms
        cboCommonArea.SelectedIndex = intcboCommonArea
        Select Case Me.strBy
            Case m_sMsg_PENDING
                Me.rdoPending.Checked = True
            Case m_sMsg_COMPLETED
                Me.rdoComplete.Checked = True
            Case Else
                Me.rdoAll.Checked = True
        End Select

        ' Bug 9963
        Me.txtStartDate.Text = DateAndTime.DateAdd(Microsoft.VisualBasic.DateInterval.Month, -3, CDate(Me.txtEndDate.Text)).ToShortDateString

    End Sub

#End Region

    ''' <summary>
    ''' Fills the grid from the two views built by pbRefresh_Click, so it must run after them. Row 0
    ''' is the header. Room rows come first, then area rows. For example, 3 room rows and 2 area
    ''' rows give 6 grid rows: rooms in rows 1 to 3 and areas in rows 4 to 5.
    ''' </summary>
    Private Sub SetupgrdWorkSearchOrders()
        Dim intLoop As Integer
        Dim intGridRowCount As Integer
        Dim CellRange As C1.Win.C1FlexGrid.CellRange

        intGridRowCount = 1
        With grdWorkSearchOrders
            ' The + 1 is the header row.
            .Rows.Count = Me.mWorkOrderSearchRoomView.Count + Me.mWorkOrderSearchAreaView.Count + 1
            .Cols.Count = 8

            ' Column 0 holds MaintWorkOrderID; it is hidden but is the value the double-click
            ' handler reads.
            .Cols(0).Visible = False
            .Cols(1).Width = 120
            .Cols(2).Width = 85
            .Cols(3).Width = 85
            .Cols(4).Width = 120
            .Cols(5).Width = 240
            .Cols(6).Width = 95
            .Cols(7).Width = 115

            grdWorkSearchOrders.Item(0, 1) = m_sMsg_Room_Area
            grdWorkSearchOrders.Item(0, 2) = m_sMsg_OUT_OF_SERVICE
            grdWorkSearchOrders.Item(0, 3) = m_sMsg_BACK_IN_SERVICE
            grdWorkSearchOrders.Item(0, 4) = m_sMsg_MAINTENANCE_ITEM
            grdWorkSearchOrders.Item(0, 5) = m_sMsg_WORK_ORDER_DETAIL
            grdWorkSearchOrders.Item(0, 6) = m_sMsg_STATUS
            grdWorkSearchOrders.Item(0, 7) = m_sMsg_ASSIGNED_TO

            .Rows(0).Height = 30

            .Cols(1).AllowEditing = False
            .Cols(2).AllowEditing = False
            .Cols(3).AllowEditing = False
            .Cols(4).AllowEditing = False
            .Cols(5).AllowEditing = False
            .Cols(6).AllowEditing = False
            .Cols(7).AllowEditing = False

            For intLoop = 0 To Me.mWorkOrderSearchRoomView.Count - 1
                grdWorkSearchOrders.Item(intGridRowCount, 0) = Me.mWorkOrderSearchRoomView(intLoop).Item("MaintWorkOrderID")
                grdWorkSearchOrders.Item(intGridRowCount, 1) = Me.mWorkOrderSearchRoomView(intLoop).Item("RoomNumber")
                ' Both service dates are cast straight to Date, so every row in the view needs
                ' them set; only CompletedDate is checked for DBNull.
                grdWorkSearchOrders.Item(intGridRowCount, 2) = CType(Me.mWorkOrderSearchRoomView(intLoop).Item("OutOfServiceDate"), Date).ToShortDateString
                grdWorkSearchOrders.Item(intGridRowCount, 3) = CType(Me.mWorkOrderSearchRoomView(intLoop).Item("BackinServiceDate"), Date).ToShortDateString
                grdWorkSearchOrders.Item(intGridRowCount, 4) = Me.mWorkOrderSearchRoomView(intLoop).Item("Description")
                grdWorkSearchOrders.Item(intGridRowCount, 5) = Me.mWorkOrderSearchRoomView(intLoop).Item("WorkOrderDetail")
                ' Status is derived, not read: a null CompletedDate shows PENDING, and any value
                ' shows COMPLETED.
                If Me.mWorkOrderSearchRoomView(intLoop).Item("CompletedDate") Is System.DBNull.Value Then
                    grdWorkSearchOrders.Item(intGridRowCount, 6) = m_sMsg_PENDING
                Else
                    grdWorkSearchOrders.Item(intGridRowCount, 6) = m_sMsg_COMPLETED
                End If
                grdWorkSearchOrders.Item(intGridRowCount, 7) = Me.mWorkOrderSearchRoomView(intLoop).Item("AssignedTo")
                intGridRowCount = intGridRowCount + 1
            Next

            For intLoop = 0 To Me.mWorkOrderSearchAreaView.Count - 1
                grdWorkSearchOrders.Item(intGridRowCount, 0) = Me.mWorkOrderSearchAreaView(intLoop).Item("MaintWorkOrderID")
                ' Area rows put the area name in the column rooms use for the room number, under
                ' the shared ROOM/ AREA header.
                grdWorkSearchOrders.Item(intGridRowCount, 1) = Me.mWorkOrderSearchAreaView(intLoop).Item("Area")
                grdWorkSearchOrders.Item(intGridRowCount, 2) = CType(Me.mWorkOrderSearchAreaView(intLoop).Item("OutOfServiceDate"), Date).ToShortDateString
                grdWorkSearchOrders.Item(intGridRowCount, 3) = CType(Me.mWorkOrderSearchAreaView(intLoop).Item("BackinServiceDate"), Date).ToShortDateString
                grdWorkSearchOrders.Item(intGridRowCount, 4) = Me.mWorkOrderSearchAreaView(intLoop).Item("Description")
                grdWorkSearchOrders.Item(intGridRowCount, 5) = Me.mWorkOrderSearchAreaView(intLoop).Item("WorkOrderDetail")
                If Me.mWorkOrderSearchAreaView(intLoop).Item("CompletedDate") Is System.DBNull.Value Then
                    grdWorkSearchOrders.Item(intGridRowCount, 6) = m_sMsg_PENDING
                Else
                    grdWorkSearchOrders.Item(intGridRowCount, 6) = m_sMsg_COMPLETED
                End If
                grdWorkSearchOrders.Item(intGridRowCount, 7) = Me.mWorkOrderSearchAreaView(intLoop).Item("AssignedTo")
                intGridRowCount = intGridRowCount + 1
            Next

            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor
            ' Styles only the header row across all eight columns.
            CellRange = grdWorkSearchOrders.GetCellRange(0, 0, 0, 7)
            CellRange.StyleNew.BackColor = Utility.GridHeaderBkgrColor
            CellRange.StyleNew.ForeColor = Utility.GridHeaderTextColor
            CellRange.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            CellRange.StyleNew.WordWrap = True

            .Cols(1).StyleNew.BackColor = Utility.GridFrozenColColor
            .Cols(1).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
            .Cols(1).StyleNew.WordWrap = True

            .Cols(2).StyleNew.BackColor = Utility.GridFrozenColColor
            .Cols(2).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
            .Cols(2).StyleNew.WordWrap = True

            .Cols(3).StyleNew.BackColor = Utility.GridFrozenColColor
            .Cols(3).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
            .Cols(3).StyleNew.WordWrap = True

            .Cols(4).StyleNew.BackColor = Utility.GridFrozenColColor
            .Cols(4).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
            .Cols(4).StyleNew.WordWrap = True

            .Cols(5).StyleNew.BackColor = Utility.GridFrozenColColor
            .Cols(5).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
            .Cols(5).StyleNew.WordWrap = True

            .Cols(6).StyleNew.BackColor = Utility.GridFrozenColColor
            .Cols(6).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
            .Cols(6).StyleNew.WordWrap = True

            .Cols(7).StyleNew.BackColor = Utility.GridFrozenColColor
            .Cols(7).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
            .Cols(7).StyleNew.WordWrap = True
        End With
    End Sub

    ''' <summary>
    ''' Each list gets its sentinels inserted at index 0. For rooms and areas, inserting EXCLUDE
    ''' after All pushes All to index 1, so EXCLUDE ends up first. The assigned-to list gets only
    ''' All, at index 0. The saved and restored SelectedIndex values depend on this order.
    ''' </summary>
    Private Sub SetupcboBoxes()
        '----------------------------------------
        '   Setup the combo boxes
        '----------------------------------------
        marrRooms = BuildComboArray("Room", "RoomNumber", "RoomID", "", "", "", "", True)
        marrRooms.Insert(0, New ComboArray(m_sMsg_All))
        marrRooms.Insert(0, New ComboArray(m_sMsg_EXCLUDE))
        Me.cboRooms.DataSource = marrRooms
        Me.cboRooms.DisplayMember = "Description"
        Me.cboRooms.ValueMember = "ID"
        ' Handlers are attached here, and this method is called only from Load, so each combo gets
        ' one KeyDown handler.
        AddHandler Me.cboRooms.KeyDown, AddressOf ComboKeyDown

        marrCommonAreas = BuildComboArray("MaintCommonArea", "Description", "CommonAreaCodeID", "", "", "", "", True)
        marrCommonAreas.Insert(0, New ComboArray(m_sMsg_All))
        marrCommonAreas.Insert(0, New ComboArray(m_sMsg_EXCLUDE))
        Me.cboCommonArea.DataSource = marrCommonAreas
        Me.cboCommonArea.DisplayMember = "Description"
        Me.cboCommonArea.ValueMember = "ID"
        AddHandler Me.cboCommonArea.KeyDown, AddressOf ComboKeyDown

        ' The employee list is narrowed by the department condition passed to BuildComboArray.
        marrAssignedTo = BuildComboArray("SecEmployee", "LastName", "EmployeeID", "EmployeeID", "", "DeptID = 5", "", True)
        marrAssignedTo.Insert(0, New ComboArray(m_sMsg_All))
        Me.cboAssignedTo.DataSource = marrAssignedTo
        Me.cboAssignedTo.DisplayMember = "Description"
        Me.cboAssignedTo.ValueMember = "ID"
        AddHandler Me.cboAssignedTo.KeyDown, AddressOf ComboKeyDown

    End Sub

    Private Sub grdWorkSearchOrders_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdWorkSearchOrders.Click
        ' Clicking any cell highlights columns 0 to 7 of that row, so the whole work order appears
        ' selected.
        grdWorkSearchOrders.Select(grdWorkSearchOrders.Row, 0, grdWorkSearchOrders.Row, 7)
    End Sub

#Region " Validating Events "

    Private Sub txtStartDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStartDate.Validating
        ' Empty text is allowed, and then the refresh skips that bound. Any other non-date text
        ' cancels validation and keeps the focus in the box.
        If Not (IsDate(txtStartDate.Text) Or (txtStartDate.Text = "")) Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txtEndDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEndDate.Validating
        If Not (IsDate(txtEndDate.Text) Or (txtEndDate.Text = "")) Then
            e.Cancel = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Builds two separate row filters, one per table, from the same controls. Each part is joined
    ''' with " and ". For example, a room with ID 12, assignee Smith and Pending gives "RoomID = 12
    ''' and AssignedTo = 'Smith' and CompletedDate is NULL", followed by any date bounds.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        Dim strFilter As String = " and "
        Dim strText As String = ""

        ' Both tables are fetched fresh on each call, so the grid shows changes made elsewhere
        ' whenever the form is refreshed or reactivated.
        mdtManWorSeaRoom = Business.Maintenance.Getvw_VM_ManWorkOrderRoom()
        mdtManWorSeaArea = Business.Maintenance.Getvw_VM_ManWorkOrderArea()

        '-----------------------------------------------------------------------
        '   Handle Room filters
        '-----------------------------------------------------------------------
        If Me.cboRooms.Text = m_sMsg_All Then strText = "RoomNumber is not null" : strFilter = " and "
        ' EXCLUDE keeps only work orders with no room, which are those with a null RoomID or a
        ' RoomNumber of '0'.
        If Me.cboRooms.Text = m_sMsg_EXCLUDE Then strText = "(RoomID IS NULL OR RoomNumber = '0')" : strFilter = " and "
        ' A specific room is matched by its ID from SelectedValue rather than by the displayed
        ' number.
        If Not (Me.cboRooms.Text = m_sMsg_All Or Me.cboRooms.Text = m_sMsg_EXCLUDE) Then strText = "RoomID = " _
            & CStr(Me.cboRooms.SelectedValue) & " " : strFilter = " and "

        If Not (Me.cboAssignedTo.Text = m_sMsg_All) Then
            ' Single quotes are doubled so a name containing an apostrophe stays inside the quoted
            ' filter literal.
            strText = strText & strFilter & "AssignedTo = '" & Me.cboAssignedTo.Text.Replace("'", "''") & "'"
            strFilter = " and "
        End If

        ' The radio buttons are exclusive. With All checked, no CompletedDate condition is added.
        If Me.rdoPending.Checked Then
            strText = strText & strFilter & "CompletedDate is NULL"
            strFilter = " and "
        End If
        If Me.rdoComplete.Checked Then
            strText = strText & strFilter & "CompletedDate is not NULL"
            strFilter = " and "
        End If

        ' Filter on the serve out date range if keyed
        If Me.cboRooms.Text = "" Then
        Else
            ' The Else after an empty Then makes the bound apply only when the box has text. On
            ' the room side, both bounds also depend on the room combo having text.
            If Me.txtStartDate.Text = "" Then Else : strText = strText & strFilter & "OutofServiceDate >= '" & CDate(Me.txtStartDate.Text).ToShortDateString & "'" : strFilter = " and "
            If Me.txtEndDate.Text = "" Then Else : strText = strText & strFilter & "OutofServiceDate <= '" & CDate(Me.txtEndDate.Text).ToShortDateString & "'" : strFilter = " and "
        End If

        ' CurrentRows excludes deleted rows from the view.
        mWorkOrderSearchRoomView = New DataView(mdtManWorSeaRoom, strText, "", DataViewRowState.CurrentRows)


        '-----------------------------------------------------------------------
        '   Handle Common Area filters
        '-----------------------------------------------------------------------
        strText = ""
        ' Reset to empty here, but each of the next three branches sets it to " and " before
        ' anything is appended.
        strFilter = ""
        If Me.cboCommonArea.Text = m_sMsg_All Then strText = "Area is not null" : strFilter = " and "
        If Me.cboCommonArea.Text = m_sMsg_EXCLUDE Then strText = "(Area IS NULL OR Area = '0')" : strFilter = " and "
        ' Common areas are matched by their displayed text, quoted and escaped, because the area
        ' view is filtered on the Area name.
        If Not (Me.cboCommonArea.Text = m_sMsg_All Or Me.cboCommonArea.Text = m_sMsg_EXCLUDE) Then strText = "Area = '" & _
            Me.cboCommonArea.Text.Replace("'", "''") & "'" : strFilter = " and "

        If Not (Me.cboAssignedTo.Text = m_sMsg_All) Then
            strText = strText & strFilter & "AssignedTo = '" & Me.cboAssignedTo.Text.Replace("'", "''") & "'"
            strFilter = " and "
        End If

        ' strFilter is already " and " from the area branches above, so it needs no reset on these
        ' lines.
        If Me.rdoPending.Checked Then strText = strText & strFilter & "CompletedDate is NULL"
        If Me.rdoComplete.Checked Then strText = strText & strFilter & "CompletedDate is not NULL"

        ' Filter on the serve out date range if keyed
        If Me.txtStartDate.Text = "" Then Else : strText = strText & strFilter & "OutofServiceDate >= '" & CDate(Me.txtStartDate.Text).ToShortDateString & "'" : strFilter = " and "
        ' Unlike the room filter, the area date bounds do not depend on the combo's text.
        If Me.txtEndDate.Text = "" Then Else : strText = strText & strFilter & "OutofServiceDate <= '" & CDate(Me.txtEndDate.Text).ToShortDateString & "'" : strFilter = " and "

        mWorkOrderSearchAreaView = New DataView(mdtManWorSeaArea, strText, "", DataViewRowState.CurrentRows)

        '--- Save the last search data
        '760-Support Multiple Companies Connection
        If Me.rdoAll.Checked Then
            ' The search settings are saved only after both views are built, and they use the same
            ' index layout Load expects in intcboRooms and related fields.
            frm.WO_Search.WorkOrderLastSearchBy = Me.m_sMsg_All
        End If
        If Me.rdoPending.Checked Then
            frm.WO_Search.WorkOrderLastSearchBy = Me.m_sMsg_PENDING
        End If
        If Me.rdoComplete.Checked Then
            frm.WO_Search.WorkOrderLastSearchBy = Me.m_sMsg_COMPLETED
        End If

        frm.WO_Search.WorkOrderCboRoomLastSearch = Me.cboRooms.SelectedIndex
        frm.WO_Search.WorkOrderCoomonAreaLastSearch = Me.cboCommonArea.SelectedIndex
        frm.WO_Search.WorkOrderAssignedToLastSearch = Me.cboAssignedTo.SelectedIndex

        ' Blank dates leave the previously saved value unchanged.
        If Me.txtStartDate.Text <> "" Then frm.WO_Search.WorkOrderStartDateLastSearch = CDate(Me.txtStartDate.Text)
        If Me.txtEndDate.Text <> "" Then frm.WO_Search.WorkOrderEndDateLastSearch = CDate(Me.txtEndDate.Text)
        '--- Save the last search data

        SetupgrdWorkSearchOrders()

    End Sub

#Region " Enter, Activate, Print "

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter

        ' Hovering swaps to the "_B" image, and leaving restores "_G"; both come from the
        ' translated image set.
        pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")

    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave

        pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")

    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter

        pbPrint.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")

    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave

        pbPrint.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")

    End Sub
#End Region

    ''' <summary>
    ''' Records which calendar button opened the shared Cal1, so DateSelected knows which text box
    ''' to fill.
    ''' </summary>
    Private _lastSelectedCalendarButton As Object

    Private Sub pbCalStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCalStart.Click
        _lastSelectedCalendarButton = sender
        ' The calculator only positions the calendar next to the clicked button and is disposed
        ' right after.
        Using calculator = New CalendarPositionCalculator(CType(sender, Control), Cal1)

            Cal1.Top = CInt(calculator.GetTop())
            Cal1.Left = CInt(calculator.GetLeft())
        End Using

        ' Visible and Enabled are toggled together, so a second click on a button closes the
        ' calendar.
        Cal1.Visible = Not Cal1.Visible 'use to show/hide the calendar when the calendar button is clicked again
        Cal1.Enabled = Not Cal1.Enabled
        If Cal1.Visible Then
            If Trim(txtStartDate.Text).Length > 0 Then
                Try
                    ' If the text cannot be converted, CDate throws; the box is cleared and the
                    ' calendar keeps its previous date.
                    Cal1.SetDate(CDate(txtStartDate.Text))
                Catch ex As Exception
                    txtStartDate.Text = ""
                End Try
            Else
                ' An empty box starts the calendar at AccountingTimeStamp().
                Cal1.SetDate(AccountingTimeStamp())
            End If
            Cal1.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Mirrors pbCalStart_Click for the end date box; both buttons share Cal1 and
    ''' _lastSelectedCalendarButton.
    ''' </summary>
    Private Sub pbCalEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCalEnd.Click
        _lastSelectedCalendarButton = sender
        Using calculator = New CalendarPositionCalculator(CType(sender, Control), Cal1)

            Cal1.Top = CInt(calculator.GetTop())
            Cal1.Left = CInt(calculator.GetLeft())
        End Using

        Cal1.Visible = Not Cal1.Visible 'use to show/hide the calendar when the calendar button is clicked again
        Cal1.Enabled = Not Cal1.Enabled
        If Cal1.Visible Then
            If Trim(txtEndDate.Text).Length > 0 Then
                Try
                    Cal1.SetDate(CDate(txtEndDate.Text))
                Catch ex As Exception
                    txtEndDate.Text = ""
                End Try
            Else
                Cal1.SetDate(AccountingTimeStamp())
            End If
            Cal1.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' The start box takes e.Start and the end box takes e.End. After filling a box, the calendar
    ''' is hidden by the same toggle the buttons use. Any exception is caught and ignored, which
    ''' leaves the boxes and calendar as they were.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case True
                Case _lastSelectedCalendarButton.Equals(Me.pbCalStart)
                    Me.txtStartDate.Text = e.Start.ToShortDateString
                Case _lastSelectedCalendarButton.Equals(pbCalEnd)
                    Me.txtEndDate.Text = e.End.ToShortDateString
            End Select

            Me.Cal1.Visible = Not Me.Cal1.Visible 'use to show/hide the calendar when the calendar button is clicked again
            Me.Cal1.Enabled = Not Me.Cal1.Enabled
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' pbRefresh_Click ignores its arguments, so passing Nothing is enough. Entering or activating
    ''' the form re-runs the whole search with the current control values.
    ''' </summary>
    Private Sub frmManWorSea_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        pbRefresh_Click(Nothing, Nothing)
    End Sub

    Private Sub frmManWorSea_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        pbRefresh_Click(Nothing, Nothing)
    End Sub
End Class
