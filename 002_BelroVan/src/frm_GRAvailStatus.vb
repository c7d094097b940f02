' Lets the user push an open or close availability status for a date range, a plan code and a set
' of room types, both to the GenaRes device and into the stored per-day status. Load clamps the
' dates and builds the plan code list and the room-type grid. The two date buttons share one
' MonthCalendar, and its vertical position tells the selection handler which date box to fill.
' Ticking Apply in the grid is copied at once into the backing table, and OK reads back only the
' ticked rows: it sends one range message per room type, then walks each day. Any grid rebuild
' discards all ticks.
Option Compare Text

Imports System.Collections.Specialized
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Public Class frm_GRAvailStatus

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Instance Variables "

    ''' <summary>
    ''' Public text used for the grid headers and the device-failure message box; the header text is
    ''' written each time SetupGrid runs.
    ''' </summary>
    Public m_sMsg_5_UC_APPLY As String = "APPLY"
    Public m_sMsg_5_UC_VM_RT As String = "VM RT"
    Public m_sMsg_5_UC_TC_RT As String = "TC RT"
    Public m_sMsg_7_UC_AMENITY As String = "AMENITY"
    Public m_sMsg_52_Could_not_Connect_to_GenaRes_Device_Up As String = "Could not Connect to GenaRes Device, Update Aborted!"
    Public m_sMsg_14_Update_Failed As String = "Update Failed!"

    Private m_bLoading As Boolean
    ''' <summary>
    ''' Backing table for the grid, replaced on every SetupGrid call; its "Selected" column carries
    ''' the Apply ticks between AfterEdit and OK.
    ''' </summary>
    Private m_dtRT As New DataTable
    Private marrPlanCode As ArrayList
    Private marrRoomType As ArrayList

#End Region
#Region " Properties "

    Public Enum eCmdType
        PCLOSE
        POPEN
        POVERALL
        PSPECIFIC
        PGUARANTEE
        PRATE
        PSTATUS
    End Enum

    Private m_StartDate As Date
    Private m_EndDate As Date
    ''' <summary>
    ''' View over m_dtRT shared by AfterEdit and pbOK_Click; each of them overwrites RowFilter
    ''' before use, so neither relies on the filter the other left behind.
    ''' </summary>
    Private m_dv As DataView
    Private m_aCmdList As New ArrayList
    Dim m_StartPlanCodeID As Int32
    ''' <summary>
    ''' Value given to the plan code combo at the end of Load, so it has to be set before the form
    ''' is shown to take effect.
    ''' </summary>
    Public Property StartingPlanCodeID() As Int32
        Get
            Return Me.m_StartPlanCodeID
        End Get
        Set(ByVal Value As Int32)
            Me.m_StartPlanCodeID = Value
        End Set
    End Property

    ''' <summary>
    ''' The time part is dropped on set, so comparisons against the midnight accounting date in Load
    ''' are by day only.
    ''' </summary>
    Public Property StartDate() As DateTime
        Get
            Return Me.m_StartDate
        End Get
        Set(ByVal Value As DateTime)
            Me.m_StartDate = Value.Date
        End Set
    End Property

    Public Property EndDate() As DateTime
        Get
            Return Me.m_EndDate
        End Get
        Set(ByVal Value As DateTime)
            Me.m_EndDate = Value.Date
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Places the calendar at Y=56, the value Cal1_DateChanged uses to recognise a start-date pick;
    ''' a second click hides it again because Visible and Enabled are toggled.
    ''' </summary>
    Private Sub pbStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbStart.Click
        'displays the calendar to choose start date
        Cal1.Top = 56 : Cal1.Left = 88 'using Top & Left Property of MonthCalendar change its location
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled
        If Cal1.Visible Then 'set date display to Start Date or Today 
            Cal1.BringToFront()
            If IsDate(Trim(txtDtFrom.Text)) Then
                Cal1.SetDate(Trim(txtDtFrom.Text))
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp())
            End If
            Cal1.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' The calendar's Y position, not the sender, decides which box gets the date: 56 fills From
    ''' and 96 fills To, and any other position only hides the calendar and rebuilds the grid.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Select Case Cal1.Location.Y
            Case 56 'Start Date
                txtDtFrom.Text = e.Start.ToShortDateString
                ' Parses the displayed short date back into a Date, so it round-trips through the
                ' current culture's format.
                m_StartDate = txtDtFrom.Text
            Case 96 'End Date
                txtDtTo.Text = e.End.ToShortDateString
                m_EndDate = txtDtTo.Text
        End Select

        Cal1.Visible = False
        Cal1.Enabled = False
        Cal1.SendToBack()

        ' Rebuilding reloads the table, so every Apply tick is cleared after any date change.
        SetupGrid()
    End Sub

    Private Sub frm_GRAvailStatus_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        Dim dtToday As DateTime
        m_bLoading = True
        dtToday = Utility.AccountingTimeStamp.Date
        ' Example: with neither property set, both dates are Date.MinValue, so the start becomes
        ' today and the end becomes today plus 13, a 14-day window.
        If m_StartDate < dtToday Then m_StartDate = dtToday
        If m_EndDate < dtToday Then m_EndDate = m_StartDate.AddDays(13)

        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString
        SetupComboBox()

        SetupGrid()

        cboStatus.SelectedIndex = 0
        ' Runs after SetupComboBox has bound the list; an ID not in the list leaves the combo
        ' without a matching selection.
        cboPlanCode.SelectedValue = m_StartPlanCodeID

        m_bLoading = False
    End Sub

    Private Sub SetupComboBox()
        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        ' The blank entry with ID 0 gives grid column 2 an empty display for room types mapped to
        ' 0.
        marrRoomType.Insert(0, New ComboArray("", 0))

        ' Only plan codes flagged UpdateCRSStatus=1 are offered.
        marrPlanCode = Utility.BuildComboArray("GR_PlanCode", "PlanCode", "GR_PlanCodeID", "", "", "UpdateCRSStatus=1", "PlanCode", True)
        cboPlanCode.DataSource = marrPlanCode
        cboPlanCode.DisplayMember = "Description"
        cboPlanCode.ValueMember = "ID"
        AddHandler cboPlanCode.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from a fresh GenaRes.RoomTypeSelectGrid table: hidden column 0 holds
    ''' GR_RoomTypeID, column 1 is the Apply checkbox, column 2 is the VM room type shown through a
    ''' lookup map, and columns 3 and 4 hold the room type name and qualifier.
    ''' </summary>
    Private Sub SetupGrid()
        Dim i As Integer
        Dim dict As ListDictionary = New ListDictionary

        'Reset grids
        grdGRRT.Clear()
        grdGRRT.Rows.Count = 1

        m_dtRT = GenaRes.RoomTypeSelectGrid
        m_dv = New DataView(m_dtRT)
        grdGRRT.Cols.Count = 5
        grdGRRT.Rows.Count = m_dtRT.Rows.Count + 1
        'set the columns that should not be edited
        grdGRRT.Cols(0).AllowEditing = False : grdGRRT.Cols(0).Visible = False
        grdGRRT.Cols(1).AllowEditing = True : grdGRRT.Cols(1).Visible = True
        grdGRRT.Cols(2).AllowEditing = False
        grdGRRT.Cols(3).AllowEditing = False
        grdGRRT.Cols(4).AllowEditing = False
        grdGRRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter

        grdGRRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdGRRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdGRRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdGRRT.Cols(4).TextAlign = TextAlignEnum.LeftCenter

        'set the column widths as tho other grids
        grdGRRT.Cols(1).Width = 80
        grdGRRT.Cols(2).Width = 80
        grdGRRT.Cols(3).Width = 90
        grdGRRT.Cols(4).Width = 90
        'set the column headers
        grdGRRT(0, 1) = m_sMsg_5_UC_APPLY
        grdGRRT(0, 2) = m_sMsg_5_UC_VM_RT
        grdGRRT(0, 3) = m_sMsg_5_UC_TC_RT
        grdGRRT(0, 4) = m_sMsg_7_UC_AMENITY

        PaintGrid(grdGRRT, 0, 1, 0, grdGRRT.Cols.Count - 1, -1, -1, -1, -1)

        grdGRRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdGRRT.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Auto
        'load the grid 
        i = 0
        grdGRRT.Cols(0).DataType = GetType(System.Int32) : grdGRRT.Cols(1).DataType = GetType(System.Boolean)
        grdGRRT.Cols(2).DataType = GetType(System.Int32) : grdGRRT.Cols(3).DataType = GetType(System.String)
        grdGRRT.Cols(4).DataType = GetType(System.String)
        Do While i < m_dtRT.Rows.Count
            grdGRRT.Rows.Add()
            grdGRRT(i + 1, 0) = CType(m_dtRT.Rows(i)("GR_RoomTypeID"), Integer)
            ' Every row starts unticked, which matches the fresh table's selection state.
            grdGRRT(i + 1, 1) = False
            grdGRRT(i + 1, 2) = CType(m_dtRT.Rows(i)("VM_RoomTypeID"), Integer)
            grdGRRT(i + 1, 3) = CType(m_dtRT.Rows(i)("GR_RoomType"), String)
            grdGRRT(i + 1, 4) = CType(m_dtRT.Rows(i)("RoomQualifier"), String)
            i += 1
        Loop
        ' Whatever rows the loop added, this leaves exactly one header row plus one row per table
        ' record.
        grdGRRT.Rows.Count = i + 1

        ' Setup  drop down list for RoomType
        For Each oCombo As ComboArray In marrRoomType
            ' ListDictionary.Add throws on a duplicate key, so the room type list must not repeat
            ' an ID.
            dict.Add(oCombo.ID, Trim(oCombo.Description))
        Next
        ' Column 2 keeps the numeric VM_RoomTypeID while it displays the description looked up in
        ' this map.
        grdGRRT.Cols(2).DataMap = dict
        grdGRRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdGRRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.Click
        Dim bFlag As Boolean
        Dim dvRowView As DataRowView
        Dim nStatus, nPlanCode As Integer
        Dim sStatus As String = ""
        Dim sStr As String
        Dim plancode As Integer
        Dim t_dtSystemDate As DateTime

        '' 6140a : send status to genares
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Passing through ToShortDateString leaves the accounting date at midnight, so it compares
        ' by day with the parsed text dates.
        t_dtSystemDate = Utility.AccountingTimeStamp.ToShortDateString
        ' With no plan code (-1), -1 is passed to the status calls and "RACK" is sent as the plan
        ' code text.
        If cboPlanCode.SelectedValue <> -1 Then
            plancode = GenaRes.GetDiscountCodeIDByPlanCodeID(cboPlanCode.SelectedValue)
        Else
            plancode = -1
        End If
        If IsDate(Trim(txtDtFrom.Text)) Then
            m_StartDate = Trim(txtDtFrom.Text)
            ' A past start is moved up to today, and an end before the start collapses to the
            ' start, so the range is never empty.
            If t_dtSystemDate > m_StartDate Then m_StartDate = t_dtSystemDate
            If IsDate(Trim(txtDtTo.Text)) Then
                m_EndDate = Trim(txtDtTo.Text)
                If m_StartDate > m_EndDate Then m_EndDate = m_StartDate
                ' OPEN writes status 0; any other choice writes 3, the value the per-day read
                ' below treats as full close.
                If Trim(UCase(cboStatus.Text)) = "OPEN" Then
                    nPlanCode = 0
                Else
                    nPlanCode = 3
                End If

                ' The update is refused only when the GenaRes licence flag is on and the device
                ' check fails; without the licence, the table is still updated.
                If Globals.LicenseKey.CRGenaRes AndAlso Not Globals.DeviceServer.isDevActive("CRG", 15000) Then
                    MsgBox(m_sMsg_52_Could_not_Connect_to_GenaRes_Device_Up, MsgBoxStyle.OkOnly, m_sMsg_14_Update_Failed)
                Else
                    ' 6140a
                    m_dv.RowStateFilter = DataViewRowState.CurrentRows
                    ' Only room types ticked through grdTCRT_AfterEdit are processed; clearing
                    ' Sort keeps table order.
                    m_dv.RowFilter = "Selected <> 0"
                    m_dv.Sort = ""
                    For Each dvRowView In m_dv  ' process for every room type
                        Dim oDate As Date = m_StartDate
                        ' Counts both ends: a start of the 1st and an end of the 14th give 14
                        ' nights.
                        Dim t_nNumNightsOrClose As Integer = Math.Abs(DateDiff(DateInterval.Day, m_EndDate, m_StartDate)) + 1
                        If cboPlanCode.SelectedValue = -1 Then
                            sStr = GenaRes.GR_PSTATUS_1Up(m_StartDate, m_EndDate, CType(dvRowView("VM_RoomTypeID"), Integer), "RACK", Trim(UCase(cboStatus.Text)), t_nNumNightsOrClose)
                        Else
                            sStr = GenaRes.GR_PSTATUS_1Up(m_StartDate, m_EndDate, CType(dvRowView("VM_RoomTypeID"), Integer), Trim(cboPlanCode.Text), Trim(UCase(cboStatus.Text)), t_nNumNightsOrClose)
                        End If
                        ' One message covers the whole range for this room type, before any
                        ' per-day write.
                        If sStr <> "" Then Globals.DeviceServer.sbSendGR(enFNCodesToGR.fn6022AVAIL_STATUS, sStr)
                        ' Writes the chosen status for each day in turn, from the start date to
                        ' the end date inclusive.
                        While oDate <= m_EndDate
                            GenaRes.UpdateGRAvailStatus(oDate, CType(dvRowView("VM_RoomTypeID"), Integer), plancode, nPlanCode)
                            'genares 6140a
                            If nPlanCode <= 0 Then
                                Dim t_nNumNights As Integer = 1
                                nStatus = GenaRes.GetAvailStatusByDate(oDate, CType(dvRowView("VM_RoomTypeID"), Integer), plancode)
                                Select Case nStatus
                                    Case 0 'OPEN
                                        sStatus = "OPEN" : bFlag = False
                                    Case 1 'SOFT CLOSE
                                        sStatus = "SOFT_CLOSE"
                                        t_nNumNights = GenaRes.GetNumNightsSoftClose(oDate, CType(dvRowView("VM_RoomTypeID"), Integer), plancode)
                                        bFlag = True
                                    Case 2 'HARD CLOSE
                                        sStatus = "CLOSE" : t_nNumNights = GenaRes.GetNumNightsClose(oDate, CType(dvRowView("VM_RoomTypeID"), Integer), plancode)
                                        bFlag = False
                                    Case 3 'FULL CLOSE
                                        sStatus = "CLOSE" : bFlag = False
                                    Case 4
                                        sStatus = "MLOS"
                                        t_nNumNights = GenaRes.GetNumNightsClose(oDate, CType(dvRowView("VM_RoomTypeID"), Integer), plancode)
                                        bFlag = True
                                    Case 5
                                        sStatus = "CTA"
                                        t_nNumNights = 1
                                        bFlag = True
                                End Select
                                ' Open, hard close and full close leave bFlag false, so those days
                                ' send nothing further.
                                If bFlag Then
                                    sStr = GenaRes.GR_PSTATUS_1Up(oDate, oDate, CType(dvRowView("VM_RoomTypeID"), Integer), If(cboPlanCode.SelectedValue = -1, "RACK", Trim(cboPlanCode.Text)), sStatus, t_nNumNights)
                                    If sStr <> "" Then Globals.DeviceServer.sbSendGR(enFNCodesToGR.fn6022AVAIL_STATUS, sStr)
                                Else : sStr = ""
                                End If
                                sStr = ""
                                bFlag = False : nStatus = 0
                            End If
                            oDate = oDate.AddDays(1)
                        End While
                    Next
                End If
            End If
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Arrow
        ' The form closes on every path, including unparsable dates or a failed device check, in
        ' which case nothing is written or sent.
        Me.Close()
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    Private Sub pbEnd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbEnd.Click
        'display calendar to choose End Date
        Cal1.Top = 96 : Cal1.Left = 88 'using Top & Left Property of MonthCalendar change its location
        ' Same toggle as pbStart_Click, but Y=96 marks the pick as the end date.
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled
        If Cal1.Visible Then 'set date display to End Date or start date or Today 
            Cal1.BringToFront()
            ' Seeds the calendar with the end date, else the start date, else the accounting date.
            If IsDate(Trim(txtDtTo.Text)) Then
                Cal1.SetDate(Trim(txtDtTo.Text))
            Else
                If IsDate(Trim(txtDtFrom.Text)) Then
                    Cal1.SetDate(Trim(txtDtFrom.Text))
                Else
                    Cal1.SetDate(Utility.AccountingTimeStamp())
                End If
            End If
            Cal1.BringToFront()
        End If

    End Sub

    Private Sub grdTCRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdGRRT.AfterEdit
        Dim rowView As DataRowView
        'Apply Checkbox must be updated in the datview table immediately because it is temporary and not
        'stored until the update button is clicked. 
        If e.Col = 1 Then
            m_dv.RowStateFilter = DataViewRowState.CurrentRows
            m_dv.RowFilter = "GR_RoomTypeID=" & grdGRRT(e.Row, 0)
            For Each rowView In m_dv
                rowView.BeginEdit()
                ' Every table row with that GR_RoomTypeID gets the tick, so duplicate IDs are all
                ' selected together.
                rowView("Selected") = CBool(grdGRRT.Item(e.Row, 1))
                rowView.EndEdit()
            Next
        End If
    End Sub

    Private Sub cboPlanCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboPlanCode.SelectionChangeCommitted
        ' Changing the plan code rebuilds the grid and so clears the Apply ticks.
        SetupGrid()
    End Sub

    Private Sub txtDtFrom_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtDtFrom.KeyPress,
                                                                                            txtDtTo.KeyPress
        ' Swallows every keystroke, so the dates can be set only through the calendar.
        e.Handled = True
    End Sub
End Class
