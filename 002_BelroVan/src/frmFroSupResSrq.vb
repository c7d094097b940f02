' Shows the requests for a date range, filtered by status, search field, department and guest
' mode, and lets the user switch a request between pending and filled. Refresh and print each run
' two Supervisor queries with the same filters. The first result, mdtRequests, feeds the grid and
' the printout. The second, mdtSpecialRequests, is the table that a double-click edits and writes
' back, matched to the grid through the hidden key in column 0. Load must fill the combo boxes
' before the first refresh, because the queries read their selected values. Text comparison mode
' makes every = comparison between strings in this file ignore case.
Option Compare Text

#Region " Imports "
Imports BelroVan.Business

Imports System.Data.SqlClient
Imports C1.Win.C1TrueDBGrid
Imports System.Math

Imports BelroVan.Data

#End Region


Public Class frmFroSupResSrq

#Region " Form Control Variables "

    ''' <summary>
    ''' Set once in the constructor and passed to every query; it also decides whether a fill
    ''' notifies the device server and offers a guest message.
    ''' </summary>
    Private mbGuestRequest As Boolean = False
    ''' <summary>
    ''' Replaced on every refresh or print and rebound to the grid, so any earlier DataTable
    ''' reference stops reflecting what is shown.
    ''' </summary>
    Private mdtRequests As DataTable
    ''' <summary>
    ''' Status rows for the same filters; a double-click edits columns 4, 8 and 9 of one row and
    ''' saves the whole table through Supervisor.UpdateDataTable.
    ''' </summary>
    Private mdtSpecialRequests As DataTable
    ''' <summary>
    ''' Entries carry IDs 0 (all), 1 (pending) and 2 (filled), the same codes the grid's
    ''' RequestStatus column stores.
    ''' </summary>
    Private marrRequestStatus As ArrayList = New ArrayList
    Private mhshRequestStatus As Hashtable = New Hashtable
    ''' <summary>
    ''' IDs 0 to 3 choose which field the search text is matched against; 0 is the "all" entry.
    ''' </summary>
    Private marrListOptions As ArrayList = New ArrayList
    ''' <summary>
    ''' Replaced in SetupComboBoxes by the department list built from the database, with an ALL
    ''' entry of ID 0 placed first.
    ''' </summary>
    Private mArrDepartments As ArrayList = New ArrayList
    ''' <summary>
    ''' Holds whichever calendar button was clicked last; Cal1_DateSelected compares it with each
    ''' button to decide which date box receives the picked date.
    ''' </summary>
    Private _lastSelectedCalendarButton As Object

#End Region

#Region " Messages - Used in Multiple Languages "

    ''' <summary>
    ''' These are public fields, not constants, so they can be reassigned at run time; grid
    ''' captions, combo entries and prompts all read them.
    ''' </summary>
    Public m_sMsg_REQUEST_DATE As String = "REQUEST DATE"
    Public m_sMsg_STATUS As String = "STATUS"
    Public m_sMsg_CLERK As String = "CLERK"
    Public m_sMsg_FILLED_DATE As String = "FILLED DATE"
    Public m_sMsg_FILLED_TIME As String = "FILLED TIME"
    Public m_sMsg_GUEST_NAME As String = "GUEST NAME"
    Public m_sMsg_ROOM_NO As String = "ROOM NO"
    Public m_sMsg_REQUEST As String = "REQUEST"
    Public m_sMsg_ENTERED_DATE As String = "ENTERED DATE"
    Public m_sMsg_Department As String = "Dep"
    Public m_sMsg_Invalid_date_range As String = "Invalid date range."
    Public m_sMsg_Change_Status_to_FILLED As String = "Change Status to FILLED?"
    Public m_sMsg_Change_Status_to_back_to As String = "Change Status to back to PENDING?"
    Public m_sMsg_ALL As String = "ALL"
    Public m_sMsg_Last_Name As String = "Last Name"
    Public m_sMsg_Group_Name As String = "Group Name"
    Public m_sMsg_Event_Name As String = "Event Name"
    Public m_sMsg_Pending As String = "Pending"
    Public m_sMsg_Filled As String = "Filled"
    Public m_sMsg_Send_Special_Request_Filled_Response = "Would you like to notify the guest that their request has been filled?"
#End Region

#Region " Form Methods "

    ''' <summary>
    ''' The optional flag switches the form into guest-request mode, and that flag is passed to all
    ''' later queries.
    ''' </summary>
    Sub New(Optional ByVal pGuestRequest As Boolean = False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Translation runs after InitializeComponent, because the controls must exist before their
        ' texts can be replaced.
        Globals.Translate.TranslateForm(CType(Me, System.Windows.Forms.Form))

        mbGuestRequest = pGuestRequest
        ' This caption is set after translation, so it overwrites whatever TranslateForm put in
        ' the group box.
        If mbGuestRequest Then grpSpecialRequest.Text = "GUEST REQUEST"

    End Sub

    ''' <summary>
    ''' The date boxes default to the accounting date, so the first automatic refresh covers that
    ''' single day.
    ''' </summary>
    Private Sub frmFroSupResSrq_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must come before the refresh below, which converts the combos' SelectedValue to
        ' integers.
        SetupComboBoxes()
        'Setting the default values here to overcome localization issue.
        txtStartDate.Text = Utility.AccountingTimeStamp.ToShortDateString
        txtEndDate.Text = Utility.AccountingTimeStamp.ToShortDateString
        pbRefresh_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Rebinds the grid to mdtRequests and restyles it on each refresh. The code depends on the
    ''' query's column layout: 0 is the hidden key, 1 to 11 are visible, 12 to 17 are hidden, and
    ''' the RequestStatus, DeptID and DeptCode columns are found by name.
    ''' </summary>
    Private Sub SetupGrdRequests()

        With grdRequests

            ' All editing is turned off below; status changes go through the double-click handler
            ' instead.
            .DataSource = mdtRequests

            .AllowAddNew = False
            .AllowUpdate = False
            .AllowDelete = False
            .AllowRowSelect = True

            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor

            .Splits(0).DisplayColumns(1).Style.BackColor = Utility.GridCellBkgrColor
            .Splits(0).DisplayColumns(3).Style.BackColor = Utility.GridCellBkgrColor
            .Splits(0).DisplayColumns(4).Style.BackColor = Utility.GridCellBkgrColor
            .Splits(0).DisplayColumns(5).Style.BackColor = Utility.GridCellBkgrColor
            .Splits(0).DisplayColumns(6).Style.BackColor = Utility.GridCellBkgrColor
            .Splits(0).DisplayColumns(7).Style.BackColor = Utility.GridCellBkgrColor
            .Splits(0).DisplayColumns(8).Style.BackColor = Utility.GridCellBkgrColor
            .Splits(0).DisplayColumns(9).Style.BackColor = Utility.GridCellBkgrColor
            .Splits(0).DisplayColumns(10).Style.BackColor = Utility.GridCellBkgrColor
            .Splits(0).DisplayColumns(11).Style.BackColor = Utility.GridCellBkgrColor

            .BackColor = Utility.GridBkgrColor

            ' RequestStatus
            .Splits(0).DisplayColumns(2).DropDownList = True
            ' Locking the status column keeps its drop-down from changing the value in place.
            .Splits(0).DisplayColumns(2).Locked = True


            .Splits(0).ColumnCaptionHeight = 30

            ' The key stays hidden, but its Text is what grdRequests_DoubleClick compares with
            ' column 0 of mdtSpecialRequests.
            .Splits(0).DisplayColumns(0).Visible = False

            ' Request Date
            .Columns(1).Caption = m_sMsg_REQUEST_DATE
            .Columns(1).NumberFormat = Globals.VM_Date.VM_DateInfo.dtDateFormat
            .Splits(0).DisplayColumns(1).Width = 65
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center

            ' Request Status
            .Columns(2).Caption = m_sMsg_STATUS
            .Splits(0).DisplayColumns(2).Width = 65
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = AlignHorzEnum.Center

            ' Request By
            .Columns(3).Caption = m_sMsg_CLERK
            .Splits(0).DisplayColumns(3).Width = 50
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).Style.HorizontalAlignment = AlignHorzEnum.Center

            ' Filled Date
            .Columns(4).Caption = m_sMsg_FILLED_DATE
            .Columns(4).NumberFormat = Globals.VM_Date.VM_DateInfo.dtDateFormat
            .Splits(0).DisplayColumns(4).Width = 65
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).Style.HorizontalAlignment = AlignHorzEnum.Center

            ' Filled Time
            .Columns(5).Caption = m_sMsg_FILLED_TIME
            ' A 24-hour format, so a fill at quarter past two in the afternoon shows as 14:15.
            .Columns(5).NumberFormat = "HH:mm"
            .Splits(0).DisplayColumns(5).Width = 65
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).Style.HorizontalAlignment = AlignHorzEnum.Center

            ' Guest Name
            .Columns(6).Caption = m_sMsg_GUEST_NAME
            .Splits(0).DisplayColumns(6).Width = 110
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center

            ' Status
            .Columns(7).Caption = m_sMsg_STATUS
            .Splits(0).DisplayColumns(7).Width = 58
            .Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(7).Style.HorizontalAlignment = AlignHorzEnum.Center

            ' Room No
            .Columns(8).Caption = m_sMsg_ROOM_NO
            .Splits(0).DisplayColumns(8).Width = 45
            .Splits(0).DisplayColumns(8).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(8).Style.HorizontalAlignment = AlignHorzEnum.Center

            ' Request
            .Columns(9).Caption = m_sMsg_REQUEST
            .Splits(0).DisplayColumns(9).Width = 210
            .Splits(0).DisplayColumns(9).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center

            ' Filled By
            .Columns(10).Caption = m_sMsg_CLERK
            .Splits(0).DisplayColumns(10).Width = 50
            .Splits(0).DisplayColumns(10).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(10).Style.HorizontalAlignment = AlignHorzEnum.Center

            ' Entered Date
            .Columns(11).Caption = m_sMsg_ENTERED_DATE
            .Columns(11).NumberFormat = Globals.VM_Date.VM_DateInfo.dtDateFormat
            .Splits(0).DisplayColumns(11).Width = 65
            .Splits(0).DisplayColumns(11).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(11).Style.HorizontalAlignment = AlignHorzEnum.Center

            ' Indexing up to 17 means the query result must have at least 18 columns.
            .Splits(0).DisplayColumns(12).Visible = False
            .Splits(0).DisplayColumns(13).Visible = False
            .Splits(0).DisplayColumns(14).Visible = False
            .Splits(0).DisplayColumns(15).Visible = False
            .Splits(0).DisplayColumns(16).Visible = False
            .Splits(0).DisplayColumns(17).Visible = False

            ' Request Status items
            Dim ValItem As ValueItem

            ' With Translate on, the cell shows a value item's DisplayValue in place of its stored
            ' code; for example a stored "2" appears as FILLED.
            .Columns("RequestStatus").ValueItems.Presentation = PresentationEnum.Normal

            .Columns("RequestStatus").ValueItems.Translate = True

            ' A width of zero keeps DeptID in the bound data while hiding it on screen.
            .Splits(0).DisplayColumns("DeptID").Width = 0

            .Columns("DeptCode").Caption = m_sMsg_Department
            .Splits(0).DisplayColumns("DeptCode").Width = 30
            .Splits(0).DisplayColumns("DeptCode").HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns("DeptCode").Style.HorizontalAlignment = AlignHorzEnum.Center

            ValItem = New C1.Win.C1TrueDBGrid.ValueItem

            ' The item is added before its properties are set; that works because the collection
            ' holds the same object that the next lines fill in.
            grdRequests.Columns("RequestStatus").ValueItems.Values.Add(ValItem)

            ValItem.DisplayValue = "FILLED"
            ValItem.Value = "2"

            ValItem = New C1.Win.C1TrueDBGrid.ValueItem

            grdRequests.Columns("RequestStatus").ValueItems.Values.Add(ValItem)

            ValItem.DisplayValue = "PENDING"
            ValItem.Value = "1"

        End With

    End Sub

#End Region

#Region " Form Control Procedures "

    ''' <summary>
    ''' Each list is bound with ID as its value member, so the integer IDs are what reach the
    ''' Supervisor queries.
    ''' </summary>
    Private Sub SetupComboBoxes()

        marrListOptions.Add(New ComboArray(m_sMsg_ALL, 0))
        marrListOptions.Add(New ComboArray(m_sMsg_Last_Name, 1))
        marrListOptions.Add(New ComboArray(m_sMsg_Group_Name, 2))
        marrListOptions.Add(New ComboArray(m_sMsg_Event_Name, 3))

        cboListOptions.DataSource = marrListOptions
        cboListOptions.ValueMember = "ID"
        cboListOptions.DisplayMember = "Description"

        marrRequestStatus.Add(New ComboArray(m_sMsg_ALL, 0))
        marrRequestStatus.Add(New ComboArray(m_sMsg_Pending, 1))
        marrRequestStatus.Add(New ComboArray(m_sMsg_Filled, 2))

        cboRequestStatus.DataSource = marrRequestStatus
        cboRequestStatus.ValueMember = "ID"
        cboRequestStatus.DisplayMember = "Description"
        ' The department list is limited to six department codes by the filter expression passed
        ' to BuildComboArray.
        mArrDepartments = Utility.BuildComboArray("Department", "Description", "DeptID", "",
                                                  "", "DeptCode IN ('FO','RS','SP','MG','HK','EN')",
                                                  "", True)
        ' Binding happens only when the combo is still empty, so the ALL entry is inserted and the
        ' key handler attached once.
        If cboDEP.Items.Count = 0 Then
            Dim BaseCombo As ComboBox = cboDEP
            mArrDepartments.Insert(0, New ComboArray(m_sMsg_ALL, 0))
            BaseCombo.DataSource = mArrDepartments
            BaseCombo.DisplayMember = "Description"
            BaseCombo.ValueMember = "ID"
            BaseCombo.SelectedValue = 0
            ' The key handler is attached here, together with the first binding, so it is not
            ' registered twice.
            AddHandler BaseCombo.KeyDown, AddressOf Utility.ComboKeyDown
        End If
    End Sub

    ''' <summary>
    ''' Only the start date is validated. A blank or invalid end date is replaced by the start date,
    ''' for example start "5/1" and end "x" both become "5/1". The dates go to the queries as the
    ''' typed text, and the end date is never checked against the start date.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click

        If IsDate(Trim(txtStartDate.Text)) Then

            If Not IsDate(Trim(txtEndDate.Text)) Then
                txtEndDate.Text = Trim(txtStartDate.Text)
            End If

            ' If either the status combo or the list-option combo has no selection, both filters
            ' fall back to 0, the ALL ID. The department filter is always passed.
            If (Me.cboRequestStatus.SelectedIndex <> -1) AndAlso (Me.cboListOptions.SelectedIndex <> -1) Then
                mdtRequests = Supervisor.GetRequests(txtStartDate.Text, txtEndDate.Text, txtSearchBy.Text, CInt(cboRequestStatus.SelectedValue), CInt(cboListOptions.SelectedValue), CInt(cboDEP.SelectedValue), mbGuestRequest)
                mdtSpecialRequests = Supervisor.GetSpecialRequestStatus(txtStartDate.Text, txtEndDate.Text, CInt(cboRequestStatus.SelectedValue), CInt(cboDEP.SelectedValue), mbGuestRequest)
            Else
                ' The search text is still sent here, but with a list option of 0.
                mdtRequests = Supervisor.GetRequests(txtStartDate.Text, txtEndDate.Text, txtSearchBy.Text, 0, 0, CInt(cboDEP.SelectedValue), mbGuestRequest)
                mdtSpecialRequests = Supervisor.GetSpecialRequestStatus(txtStartDate.Text, txtEndDate.Text, 0, CInt(cboDEP.SelectedValue), mbGuestRequest)
            End If

            ' The grid is rebound only after both tables are replaced, so the double-click handler
            ' matches against data from the same query.
            SetupGrdRequests()

        Else
            ' Both tables and the grid keep their previous contents when the start date is not a
            ' date.
            MsgBox(m_sMsg_Invalid_date_range)
        End If

    End Sub

    ''' <summary>
    ''' The hover handlers swap between the "_B" and "_G" images of the same translated picture set.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    ''' <summary>
    ''' Both calendar buttons share Cal1; the button recorded here is what tells the DateSelected
    ''' handler which box to fill.
    ''' </summary>
    Private Sub pbCalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCalStart.Click
        Me._lastSelectedCalendarButton = sender
        Try
            ' Each click resets the highlighted day to the accounting date, not to the date
            ' already in the box.
            Cal1.SelectionStart = Utility.AccountingTimeStamp.ToShortDateString
            Cal1.SelectionEnd = Utility.AccountingTimeStamp.ToShortDateString
            ' The calculator is disposed at the end of the Using block, once it has supplied Left
            ' and Top next to the clicked button.
            Using CalPosOffset = New CalendarPositionCalculator(sender, Cal1)
                Cal1.Left = CalPosOffset.GetLeft
                Cal1.Top = CalPosOffset.GetTop
            End Using
            ' The calendar's visibility flips, so a second click on either button hides it again.
            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then
                Cal1.BringToFront()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub pbCalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCalEnd.Click
        Me._lastSelectedCalendarButton = sender
        Try

            Cal1.SelectionStart = Utility.AccountingTimeStamp.ToShortDateString
            Cal1.SelectionEnd = Utility.AccountingTimeStamp.ToShortDateString

            Using CalPosOffset = New CalendarPositionCalculator(sender, Cal1)
                Cal1.Left = CalPosOffset.GetLeft
                Cal1.Top = CalPosOffset.GetTop
            End Using

            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateChanged

    End Sub

    ''' <summary>
    ''' Select Case True runs the first Case whose expression is True, which makes each Case a test
    ''' of which button opened the calendar. A dragged range from either button fills both boxes. A
    ''' single date is handled differently for the start box and the end box.
    ''' </summary>
    Private Sub Cal1_DateSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Dim BIsStartDateSelected = True
            Select Case BIsStartDateSelected

                Case Me._lastSelectedCalendarButton.Equals(Me.pbCalStart)

                    If e.Start <> e.End Then
                        'User selected a range of dates, put the dates in the boxes
                        txtStartDate.Text = e.Start
                        txtEndDate.Text = e.End
                    Else 'Only one date was selected

                        ' A single start date later than the end date is ignored and the box keeps
                        ' its old value. If the end box holds no date, the start date is taken as is.
                        If Not IsDate(txtEndDate.Text) OrElse CDate(e.Start) <= CDate(txtEndDate.Text) Then
                            txtStartDate.Text = e.Start
                        End If

                    End If

                    Cal1.Visible = False

                ' The calendar is hidden only after a date lands in one of the boxes.
                Case Me._lastSelectedCalendarButton.Equals(Me.pbCalEnd)

                    If e.Start <> e.End Then
                        'User selected a range of dates, put the dates in the boxes
                        txtStartDate.Text = e.Start
                        txtEndDate.Text = e.End
                    Else 'Only one date was selected
                        ' A single end date earlier than the start collapses the range onto that
                        ' day; for example, with a start of day 10, picking day 5 sets both boxes
                        ' to day 5.
                        If CDate(e.Start) >= CDate(txtStartDate.Text) Then
                            txtEndDate.Text = e.Start
                        Else
                            txtEndDate.Text = e.Start
                            txtStartDate.Text = e.Start
                        End If
                    End If
                    Cal1.Visible = False


                Case Else
                    'Do nothing, the selection came from a different surface.
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Cancelling keeps focus in the box until it holds a date or is empty; an empty box is allowed
    ''' here but rejected later by refresh and print.
    ''' </summary>
    Private Sub txtStartDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStartDate.Validating
        If Not (IsDate(txtStartDate.Text) Or (txtStartDate.Text = "")) Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txtEndDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEndDate.Validating
        If Not (IsDate(txtEndDate.Text) Or (txtEndDate.Text = "")) Then
            e.Cancel = True
        End If
    End Sub


    ''' <summary>
    ''' Double-click toggles the status of the grid's current row. The row is found in
    ''' mdtSpecialRequests by its key and edited there, the table is saved, and the grid is reloaded
    ''' through pbRefresh_Click. If no row matches, or the user answers No, nothing is saved.
    ''' </summary>
    Private Sub grdRequests_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRequests.DoubleClick
        Dim nRow As Integer
        Dim dSysdate As Date
        Dim bDoUpdate As Boolean = False
        Dim changeValue As Integer = 0
        Dim resId As Integer = 0
        ' The fill time uses the server timestamp, while the date boxes use the accounting
        ' timestamp.
        dSysdate = Utility.ServerTimeStamp
        Try
            For nRow = 0 To mdtSpecialRequests.Rows.Count - 1
                ' The hidden grid key is compared as text with column 0 of each status row.
                If grdRequests.Columns(0).Text = mdtSpecialRequests.Rows(nRow).Item(0) Then
                    ' Only a status of 1 (pending) offers the fill prompt; any other value offers
                    ' the revert to pending.
                    If grdRequests.Columns(2).Value = 1 Then
                        If MsgBox(m_sMsg_Change_Status_to_FILLED, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            ' Filling sets status 2, stamps column 8 with the server time and
                            ' column 9 with the logged-in employee.
                            mdtSpecialRequests.Rows(nRow).Item(4) = 2
                            mdtSpecialRequests.Rows(nRow).Item(8) = dSysdate
                            mdtSpecialRequests.Rows(nRow).Item(9) = Globals.VM_EmpLogIn.EmployeeID
                            changeValue = 2
                            ' Column 1 is read only when filling; when it is DBNull, resId stays 0
                            ' and no notification follows.
                            If Not IsDBNull(mdtSpecialRequests.Rows(nRow).Item(1)) Then
                                resId = mdtSpecialRequests.Rows(nRow).Item(1)
                            End If
                            bDoUpdate = True
                        End If
                    Else
                        ' Reverting sets status 1 and clears the fill time and clerk; resId stays
                        ' 0, so no notice or message is sent.
                        If MsgBox(m_sMsg_Change_Status_to_back_to, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            mdtSpecialRequests.Rows(nRow).Item(4) = 1
                            mdtSpecialRequests.Rows(nRow).Item(8) = System.DBNull.Value
                            mdtSpecialRequests.Rows(nRow).Item(9) = System.DBNull.Value
                            changeValue = 1
                            bDoUpdate = True
                        End If
                    End If
                    Exit For
                End If
            Next
            ' The update runs only after a confirmed change, so dismissing a prompt leaves the
            ' database and grid as they are.
            If bDoUpdate Then
                Supervisor.UpdateDataTable(mdtSpecialRequests)
                If mbGuestRequest AndAlso resId > 0 Then
                    ' In guest mode, a fill with a reservation id sends the device server a
                    ' REQ_SES_DATA message with the payload "1~".
                    Globals.DeviceServer.sbSend(enFNCodesToSRV.REQ_SES_DATA, (1.ToString & "~"))
                    ' The message prompt appears only for a fill (changeValue 2), never for a
                    ' revert.
                    If changeValue = 2 AndAlso
                        MsgBox(m_sMsg_Send_Special_Request_Filled_Response, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' The lambda receives the GuestTextMessagingManager through
                        ' FormsHelper.WithDependency and sends the filled message for the
                        ' reservation id taken from column 1.
                        BelroVan.Container.FormsHelper.WithDependency(Of GuestText.GuestTextMessagingManager)(
                            Sub(guestTextManager)
                                guestTextManager.SendRequestFilledMessage(resId)
                            End Sub
                        )
                    End If
                End If
                ' The refresh reloads both tables, so the grid shows the saved status.
                pbRefresh_Click(sender, e)
            End If

        Catch ex As Exception
            ' Any failure during the match, save, notice or message is reported in a message box,
            ' and the refresh is skipped.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same validation, queries and grid rebind as refresh, then prints mdtRequests under
    ''' a heading built from the filters.
    ''' </summary>
    Private Sub pbPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        Dim oPrint As New SupPrintSpecReq

        If IsDate(Trim(txtStartDate.Text)) Then

            If Not IsDate(Trim(txtEndDate.Text)) Then
                txtEndDate.Text = Trim(txtStartDate.Text)
            End If

            If (Me.cboRequestStatus.SelectedIndex <> -1) AndAlso (Me.cboListOptions.SelectedIndex <> -1) Then

                ' Printing queries with the guest-request flag of the mode the form was opened
                ' in. It also rebinds the grid to that result.
                mdtRequests = Supervisor.GetRequests(txtStartDate.Text, txtEndDate.Text, txtSearchBy.Text, CInt(cboRequestStatus.SelectedValue), CInt(cboListOptions.SelectedValue), CInt(cboDEP.SelectedValue), mbGuestRequest)
                mdtSpecialRequests = Supervisor.GetSpecialRequestStatus(txtStartDate.Text, txtEndDate.Text, CInt(cboRequestStatus.SelectedValue), CInt(cboDEP.SelectedValue), mbGuestRequest)

            Else

                mdtRequests = Supervisor.GetRequests(txtStartDate.Text, txtEndDate.Text, txtSearchBy.Text, 0, 0, CInt(cboDEP.SelectedValue), mbGuestRequest)
                mdtSpecialRequests = Supervisor.GetSpecialRequestStatus(txtStartDate.Text, txtEndDate.Text, 0, CInt(cboDEP.SelectedValue), mbGuestRequest)

            End If

            SetupGrdRequests()

            ' For example, status "Pending", option "Last Name" and search text "ABC" give ":
            ' REQUEST STATUS = Pending,  LAST NAME = ABC".
            Dim sReportHeading As String = ": REQUEST STATUS = " & Trim(cboRequestStatus.Text)

            ' The search clause is added only when the option is not ALL and the search text is
            ' not blank; both sides of the option check are upper-cased first.
            If (UCase(Trim(cboListOptions.Text))) <> m_sMsg_ALL.ToUpper AndAlso (Trim(txtSearchBy.Text) <> "") Then
                sReportHeading = sReportHeading + ",  " + UCase(Trim(cboListOptions.Text)) + " = " + Trim(txtSearchBy.Text)
            End If

            ' The date boxes are passed as text, the same way they were passed to the queries.
            oPrint.PrintSpecReq(mdtRequests, sReportHeading, txtStartDate.Text, txtEndDate.Text)

        Else
            ' With no valid start date, nothing is queried or printed.
            MsgBox(m_sMsg_Invalid_date_range)
        End If

    End Sub

#End Region

End Class
