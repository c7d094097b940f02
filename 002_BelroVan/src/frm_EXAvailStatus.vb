' Lets the user pick a date range, a plan code and an open or close status, tick room types in a
' grid, and then write that status to the local availability store and send it to the Expedia
' interface. Load clamps the dates to the accounting date, fills the plan-code combo through
' SetupComboBox and builds the grid through SetupGrid. SetupGrid also reads the room-type list
' that SetupComboBox fills. Ticking a grid row copies the tick into the Selected column of the
' DataView m_dv, and pbOK_Click walks only the ticked rows. Both date buttons share one calendar
' control, and its Top position tells the DateSelected handler which date box to fill.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business
Imports BelroVan.Business.Utility
Imports System.Collections.Specialized
Imports C1.Win.C1FlexGrid

Public Class frm_EXAvailStatus
    ' EX Command meanings for Status functionality
    Enum eCmdType
        PCLOSE = 0
        POPEN = 1
        POVERALL = 2
        PSPECIFIC = 3
        PGUARANTEE = 4
        PRATE = 5
        PSTATUS = 6
    End Enum

    'local variable(s) to hold property value(s)
    Dim m_StartDate As Date
    Dim m_EndDate As Date
    ''' <summary>
    ''' This value is both the header of the tick column and the caption of the message box shown
    ''' when the device check fails.
    ''' </summary>
    Public m_sMsg_14_Update_Failed As String = "Update Failed!"
    Public m_sMsg_5_UC_VM_RT As String = "VM RT"
    Public m_sMsg_5_UC_EX_RT As String = "EX RT"
    Public m_sMsg_7_UC_AMENITY As String = "AMENITY"
    ''' <summary>
    ''' pbOK_Click compares the upper-cased status combo text to this value to choose availability
    ''' status 0 (open) or 3 (anything else).
    ''' </summary>
    Public m_sMsg_4_UC_OPEN As String = "OPEN"
    Public m_sMsg_52_Could_not_Connect_to_Expedia_Device_Up As String = "Could not Connect to Expedia Device, Update Aborted!"

    Dim m_bLoading As Boolean
    Dim m_dtRT As New DataTable()

    ''' <summary>
    ''' marrRoomType begins with a blank entry whose ID is 0, and SetupGrid turns the list into the
    ''' display map for the room-type column.
    ''' </summary>
    Dim marrPlanCode As ArrayList
    Dim marrRoomType As ArrayList

    ''' <summary>
    ''' Holds the accounting date with no time part; the calendar handler never lets the start date
    ''' fall before it.
    ''' </summary>
    Dim m_AuditDate As Date
    ''' <summary>
    ''' The view is shared by grdEXRT_AfterEdit and pbOK_Click, and each resets RowFilter before
    ''' use, so neither relies on the other's filter.
    ''' </summary>
    Dim m_dv As DataView
    Dim m_aCmdList As New ArrayList

    '++ 04/08/2008  Expedia Fix #7
    Dim m_StartPlanCodeID As Integer

    ''' <summary>
    ''' The caller sets this before the form loads, and Load selects the matching entry in the
    ''' plan-code combo.
    ''' </summary>
    Public Property StartingPlanCodeID() As Integer
        Get
            Return m_StartPlanCodeID
        End Get
        Set(ByVal value As Integer)
            m_StartPlanCodeID = value
        End Set
    End Property
    '-- 4/08/2008  Expedia Fix #7

    Public Property StartDate() As Date
        Get
            Return m_StartDate
        End Get
        Set(ByVal value As Date)
            ' Dropping the time keeps comparisons against m_AuditDate, which is also a bare date,
            ' to whole days.
            m_StartDate = value.Date
        End Set
    End Property
    Public Property EndDate() As Date
        Get
            Return m_EndDate
        End Get
        Set(ByVal value As Date)
            m_EndDate = value.Date
        End Set
    End Property

    Private Sub pbStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbStart.Click
        ' Top 56 marks the calendar as serving the start date; Cal1_DateChanged reads Location.Y
        ' to tell the two buttons apart.
        Cal1.Top = 56
        Cal1.Left = 88
        ' A second click on the same button hides the calendar again.
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled
        If Cal1.Visible = True Then
            Cal1.BringToFront()
            If IsDate(Trim(txtDtFrom.Text)) Then
                Cal1.SetDate(CDate(Trim(txtDtFrom.Text)))
            Else
                ' When the start box holds no valid date, the calendar opens on the current
                ' accounting timestamp.
                Cal1.SetDate(AccountingTimeStamp())
            End If

            Cal1.BringToFront()
        End If
    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        ' Location.Y selects the target: 56 fills the start box from e.Start, 96 fills the end box
        ' from e.End.
        Select Case Cal1.Location.Y
            Case 56
                txtDtFrom.Text = e.Start.ToShortDateString
                m_StartDate = CDate(txtDtFrom.Text)
            Case 96
                txtDtTo.Text = e.End.ToShortDateString
                m_EndDate = CDate(txtDtTo.Text)
        End Select
        ' Both boxes are re-read and clamped. For example, with an audit date of the 10th, picking
        ' the 8th as start gives the 10th, and an end of the 9th is then raised to the 10th.
        If IsDate(Trim(txtDtFrom.Text)) Then m_StartDate = Trim(txtDtFrom.Text)
        If m_AuditDate > m_StartDate Then m_StartDate = m_AuditDate
        If IsDate(Trim(txtDtTo.Text)) Then m_EndDate = Trim(txtDtTo.Text)
        If m_StartDate > m_EndDate Then m_EndDate = m_StartDate
        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString

        Cal1.Visible = False
        Cal1.Enabled = False
        Cal1.SendToBack()
        ' The grid is rebuilt because its rows depend on m_StartDate, so any ticks made before the
        ' date change are lost.
        SetupGrid()
    End Sub

    Private Sub frm_EXAvailStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Globals.Translate.TranslateForm(Me)
        m_bLoading = True
        m_AuditDate = AccountingTimeStamp().Date
        ' Unset or past dates become a window that starts on the audit date. If the end date is
        ' also past, it becomes start plus 13 days, which is 14 nights including both ends.
        If m_StartDate < m_AuditDate Then m_StartDate = m_AuditDate
        If m_EndDate < m_AuditDate Then m_EndDate = m_StartDate.AddDays(13)

        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString

        SetupComboBox()
        cboStatus.SelectedIndex = 0

        ' This must follow SetupComboBox, which binds the combo's DataSource and ValueMember that
        ' SelectedValue depends on.
        cboPlanCode.SelectedValue = m_StartPlanCodeID
        SetupGrid()

        m_bLoading = False
    End Sub

    Private Sub SetupComboBox()
        ' The blank entry with ID 0 makes room type 0 show as empty text in the grid's room-type
        ' column.
        marrRoomType = BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        marrRoomType.Insert(0, New ComboArray("", 0))

        ' Only plan codes flagged UpdateCRSStatus=1 are listed, sorted by PlanCode.
        marrPlanCode = BuildComboArray("EX_PlanCode", "PlanCode", "EX_PlanCodeID", "", "", "UpdateCRSStatus=1", "PlanCode", True)
        cboPlanCode.DataSource = marrPlanCode
        cboPlanCode.DisplayMember = "Description"
        cboPlanCode.ValueMember = "ID"
        AddHandler cboPlanCode.KeyDown, AddressOf ComboKeyDown
    End Sub


    Private Sub SetupGrid()
        Dim lIndex As Integer
        Dim wComboData As New ListDictionary
        Dim oComboItem As ComboArray

        ' The grid is cleared and cut back to its header row before the table for the current plan
        ' code and start date is loaded.
        grdEXRT.Clear()
        grdEXRT.Rows.Count = 1

        m_dtRT = Expedia.RoomTypeSelectGrid(CType(cboPlanCode.SelectedValue, Integer), m_StartDate)
        m_dv = New DataView(m_dtRT)

        grdEXRT.Cols.Count = 5
        grdEXRT.Rows.Count = m_dtRT.Rows.Count + 1

        ' Column 0 is hidden and read-only but holds EX_RoomTypeID, the key grdEXRT_AfterEdit uses
        ' to find the matching DataView row.
        grdEXRT.Cols(0).AllowEditing = False
        grdEXRT.Cols(0).Visible = False

        ' The tick column is the only editable one, so AfterEdit only has to handle edits in
        ' column 1.
        grdEXRT.Cols(1).AllowEditing = True
        grdEXRT.Cols(1).Visible = True

        grdEXRT.Cols(2).AllowEditing = False
        grdEXRT.Cols(3).AllowEditing = False
        grdEXRT.Cols(4).AllowEditing = False

        grdEXRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdEXRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdEXRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdEXRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter

        grdEXRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdEXRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdEXRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdEXRT.Cols(4).TextAlign = TextAlignEnum.LeftCenter

        grdEXRT.Cols(1).Width = 80
        grdEXRT.Cols(2).Width = 80
        grdEXRT.Cols(3).Width = 90
        grdEXRT.Cols(4).Width = 90

        'Header Text
        grdEXRT.Item(0, 1) = m_sMsg_14_Update_Failed
        grdEXRT.Item(0, 2) = m_sMsg_5_UC_VM_RT
        grdEXRT.Item(0, 3) = m_sMsg_5_UC_EX_RT
        grdEXRT.Item(0, 4) = m_sMsg_7_UC_AMENITY
        PaintGrid(grdEXRT, 0, 1, 0, grdEXRT.Cols.Count - 1, -1, -1, -1, -1)

        grdEXRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdEXRT.ShowSortPosition = CType(3, ShowSortPositionEnum)

        lIndex = 0
        grdEXRT.Cols(0).DataType = GetType(Int32) 'EX_RoomTypeID
        grdEXRT.Cols(1).DataType = GetType(Boolean) 'Selected
        grdEXRT.Cols(2).DataType = GetType(Int32) 'VM_RoomTypeID
        grdEXRT.Cols(3).DataType = GetType(String) 'EX RoomType
        grdEXRT.Cols(4).DataType = GetType(String) 'RoomQualifier

        ' Each table row fills grid row lIndex+1 because row 0 is the header, and every tick
        ' starts as False.
        Do While lIndex < m_dtRT.Rows.Count
            grdEXRT.Rows.Add()
            grdEXRT.Item(lIndex + 1, 0) = CInt(m_dtRT.Rows(lIndex).Item("EX_RoomTypeID"))
            grdEXRT.Item(lIndex + 1, 1) = False
            grdEXRT.Item(lIndex + 1, 2) = CInt(m_dtRT.Rows(lIndex).Item("VM_RoomTypeID"))
            grdEXRT.Item(lIndex + 1, 3) = CStr(m_dtRT.Rows(lIndex).Item("EX_RoomType"))
            grdEXRT.Item(lIndex + 1, 4) = CStr(m_dtRT.Rows(lIndex).Item("RoomQualifier"))
            lIndex = lIndex + 1
        Loop
        ' Rows.Add appends past the pre-sized count, so this trims the grid back to one header
        ' plus one row per table row. For example, with 3 table rows the count goes from 4 to 7
        ' and back to 4.
        grdEXRT.Rows.Count = lIndex + 1

        ' ListDictionary.Add throws on a duplicate key, so the room-type IDs, including the
        ' inserted 0, must be unique.
        For Each oComboItem In marrRoomType
            wComboData.Add(oComboItem.ID, Trim(oComboItem.Description))
        Next
        grdEXRT.Cols(2).DataMap = wComboData
        grdEXRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdEXRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hovering swaps the Cancel and OK buttons between their translated _B and _G images.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Dim rowView As DataRowView
        ' Today's accounting date with no time part is the lower bound for the start date.
        Dim dTemp As Date = CDate(AccountingTimeStamp.ToShortDateString)
        Dim lStartPlanCodeID As Integer
        Dim lAvailStatus As Integer
        Dim lDateStatus As Integer
        Dim sStatus As String
        Dim exCmd As String
        Dim lExNumNights As Integer
        Dim bEXUpdate As Boolean

        Cursor.Current = Cursors.WaitCursor
        ' A selected value of -1 sends the plan code as "RACK" and passes -1 as the discount-code
        ' ID to every store and lookup call.
        If cboPlanCode.SelectedValue <> -1 Then
            lStartPlanCodeID = Expedia.GetDiscountCodeIDByPlanCodeID(CType(cboPlanCode.SelectedValue, Integer))
        Else
            lStartPlanCodeID = -1
        End If
        ' If either box does not hold a valid date, nothing is updated, and the form still closes
        ' at the end.
        If IsDate(Trim(txtDtFrom.Text)) Then
            m_StartDate = CDate(Trim(txtDtFrom.Text))
            If dTemp > m_StartDate Then m_StartDate = dTemp
            If IsDate(Trim(txtDtTo.Text)) Then
                m_EndDate = CDate(Trim(txtDtTo.Text))
                If m_StartDate > m_EndDate Then m_EndDate = m_StartDate
                If Trim(UCase(cboStatus.Text)) = m_sMsg_4_UC_OPEN Then 'OPEN
                    lAvailStatus = 0
                Else
                    lAvailStatus = 3
                End If

                'validate whether the CRExpedia connection is down or not
                If (Globals.LicenseKey.CRExpedia) AndAlso (Not Globals.DeviceServer.isDevActive("CRE", 15000)) Then
                    'Display message informing the Expedia interface is down.
                    MsgBox(m_sMsg_52_Could_not_Connect_to_Expedia_Device_Up, , m_sMsg_14_Update_Failed)
                Else
                    ' Clearing the AfterEdit filter and keeping only ticked rows limits the loop
                    ' to room types the user selected.
                    m_dv.RowStateFilter = DataViewRowState.CurrentRows
                    m_dv.RowFilter = "Selected <> 0"
                    m_dv.Sort = ""

                    For Each rowView In m_dv
                        Dim tempStartDate As Date = m_StartDate

                        'The avail count includes the last night of the reservation for expedia
                        'in order to account for the availability count up to the day before check-out
                        Dim availCount As Integer = CInt(Math.Abs(DateDiff(DateInterval.Day, m_EndDate, m_StartDate)) + 1)

                        ' One range command per ticked room type is queued first, and the
                        ' per-night loop below then refines single nights.
                        If cboPlanCode.SelectedValue = -1 Then
                            exCmd = Expedia.EX_PSTATUS_1Up(m_StartDate, m_EndDate, CInt(CType(rowView, DataRowView).Item("VM_RoomTypeID")), "RACK", Trim(UCase(cboStatus.Text)), availCount)
                        Else
                            exCmd = Expedia.EX_PSTATUS_1Up(m_StartDate, m_EndDate, CInt(CType(rowView, DataRowView).Item("VM_RoomTypeID")), Trim(cboPlanCode.Text), Trim(UCase(cboStatus.Text)), availCount)
                        End If

                        If exCmd <> "" Then
                            Globals.DeviceServer.sbSendEX(enFNCodesToEX.facQueue, exCmd)
                        End If

                        ' The loop is inclusive, so each night from start through end gets one
                        ' store update for this room type.
                        While tempStartDate <= m_EndDate
                            'Call UI to update the Availability status
                            Expedia.UpdateEXAvailStatus(tempStartDate, CInt(CType(rowView, DataRowView).Item("VM_RoomTypeID")), lStartPlanCodeID, lAvailStatus)

                            ' Only when opening are each night's resulting statuses re-read; a
                            ' close sends just the range command above.
                            If lAvailStatus <= 0 Then
                                lExNumNights = 1
                                Dim lRoomTypeID As Integer
                                ' Depending on MinNightStayByRT, the status lookup uses the row's
                                ' room type or -1.
                                If TwoWay.MinNightStayByRT() = True Then
                                    lRoomTypeID = CInt(CType(rowView, DataRowView).Item("VM_RoomTypeID"))
                                Else
                                    lRoomTypeID = -1
                                End If

                                lDateStatus = Expedia.GetAvailStatusByDate(tempStartDate, lRoomTypeID, lStartPlanCodeID)

                                ' Statuses 1, 4 and 5 queue a one-night command with their night
                                ' count. Status 2 computes a night count but sends nothing.
                                ' Statuses 0, 3 and values outside 0–5 send nothing, because
                                ' bEXUpdate is always False on entry.
                                Select Case lDateStatus
                                    Case 0
                                        sStatus = "OPEN"
                                        bEXUpdate = False
                                    Case 1
                                        sStatus = "SOFT_CLOSE"
                                        lExNumNights = Expedia.GetNumNightsSoftClose(tempStartDate, lRoomTypeID, lStartPlanCodeID, False)
                                        bEXUpdate = True
                                    Case 2
                                        sStatus = "CLOSE"
                                        lExNumNights = Expedia.GetNumNightsClose(tempStartDate, lRoomTypeID, lStartPlanCodeID)
                                        bEXUpdate = False
                                    Case 3
                                        sStatus = "CLOSE"
                                        bEXUpdate = False
                                    Case 4
                                        sStatus = "MLOS"
                                        lExNumNights = Expedia.GetNumNightsClose(tempStartDate, lRoomTypeID, lStartPlanCodeID)
                                        bEXUpdate = True
                                    Case 5
                                        sStatus = "CTA"
                                        lExNumNights = 1
                                        bEXUpdate = True
                                End Select

                                If bEXUpdate = True Then
                                    exCmd = Expedia.EX_PSTATUS_1Up(tempStartDate, tempStartDate, _
                                                            CInt(CType(rowView, DataRowView).Item("VM_RoomTypeID")), _
                                                            If(cboPlanCode.SelectedValue = -1, "RACK", Trim(cboPlanCode.Text)), _
                                                            sStatus, _
                                                            lExNumNights)
                                    If exCmd <> "" Then
                                        Globals.DeviceServer.sbSendEX(enFNCodesToEX.facQueue, exCmd)
                                    End If
                                Else
                                    exCmd = ""
                                End If

                                ' Resetting here keeps one night's status and flag from leaking
                                ' into the next night.
                                exCmd = ""
                                bEXUpdate = False
                                lDateStatus = 0
                            End If

                            tempStartDate = tempStartDate.AddDays(1)
                        End While
                    Next
                End If
            End If
        End If
        Cursor.Current = Cursors.Arrow
        ' The form closes on every path, including invalid dates and a failed device check.
        Me.Close()
    End Sub
    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    Private Sub pbEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbEnd.Click
        Cal1.Top = 96
        Cal1.Left = 88
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled
        If Cal1.Visible = True Then
            Cal1.BringToFront()
            If IsDate(Trim(txtDtTo.Text)) Then
                Cal1.SetDate(CDate(Trim(txtDtTo.Text)))
            ElseIf IsDate(Trim(txtDtFrom.Text)) Then
                Cal1.SetDate(CDate(Trim(txtDtFrom.Text)))
            Else
                Cal1.SetDate(AccountingTimeStamp())
            End If

            Cal1.BringToFront()
        End If

    End Sub

    Private Sub grdEXRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdEXRT.AfterEdit
        ' Only the tick column is mirrored into the data; the other columns cannot be edited.
        If e.Col <> 1 Then Return

        m_dv.RowStateFilter = DataViewRowState.CurrentRows
        ' Matching by the hidden EX_RoomTypeID instead of row index keeps ticks correct after the
        ' grid is sorted. Every view row with that ID gets the same value.
        m_dv.RowFilter = "EX_RoomTypeID=" & grdEXRT(e.Row, 0)
        Dim rowView As DataRowView
        For Each rowView In m_dv
            rowView.BeginEdit()
            rowView("Selected") = CBool(grdEXRT(e.Row, 1))
            rowView.EndEdit()
        Next
    End Sub
    
    ''' <summary>
    ''' Changing the plan code reloads the room types and clears all ticks.
    ''' </summary>
    Private Sub cboPlanCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPlanCode.SelectionChangeCommitted
        SetupGrid()
    End Sub

    ''' <summary>
    ''' Keystrokes in both date boxes are discarded, so dates are entered through the calendar.
    ''' </summary>
    Private Sub txtDtFrom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtFrom.KeyPress, txtDtTo.KeyPress
        e.Handled = True
    End Sub

End Class
