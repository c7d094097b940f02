' Dialog that pushes an open or close availability status for chosen room types over a date range
' to the Make-Res device, and stores that status per day. The date boxes accept no typing. Dates
' come only from the shared calendar, whose vertical position tells its handler whether to fill
' the start box or the end box. Every date pick or plan-code change rebuilds the room-type grid,
' which clears its ticks. Ticking APPLY writes Selected into the backing DataTable through m_dv,
' and the OK handler later reads only modified, selected rows from that view, sends the range
' command, records the status day by day and, when opening, resends restrictions still stored for
' each day. Option Compare Text makes string comparisons here case-insensitive.
Option Compare Text

Imports System.Collections.Specialized
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.MakeRes
Imports BelroVan.Business.Utility
Imports C1.Win.C1FlexGrid


Public Class frm_MRAvailStatus

    ''' <summary>
    ''' Caption and message texts: the first four head grid columns, OPEN is matched against the
    ''' status combo in the OK handler, and the last two form the device-connection error box.
    ''' </summary>
    Public m_sMsg_5_UC_APPLY As String = "APPLY", m_sMsg_5_UC_VM_RT As String = "VM RT", m_sMsg_7_UC_AMENITY As String = "AMENITY", m_sMsg_5_UC_MR_RT As String = "MR RT", m_sMsg_4_UC_OPEN As String = "OPEN", m_sMsg_53_Could_not_Connect_to_MakeRes_Device_U As String = "Could not Connect to Make-Res Device, Update Aborted!", m_sMsg_14_Update_Failed As String = "Update Failed!"

    Private m_bLoading As Boolean
    Public Enum eCmdType
        PCLOSE = 0
        POPEN = 1
        POVERALL = 2
        PSPECIFIC = 3
        PGUARANTEE = 4
        PRATE = 5
        PSTATUS = 6
    End Enum

    ''' <summary>
    ''' Room types for the chosen plan code and start date. Besides the ID and text columns copied
    ''' into the grid, it must carry a Selected column, which the APPLY ticks write and the OK
    ''' handler filters on.
    ''' </summary>
    Dim m_dtRT As DataTable = New DataTable
    ''' <summary>
    ''' Data source of cboPlanCode. The OK handler treats a selected ID of -1 as the RACK plan with
    ''' no wholesaler.
    ''' </summary>
    Dim marrPlanCode As ArrayList
    ''' <summary>
    ''' Room types with a blank ID-0 entry in front; SetupGrid turns this list into the display map
    ''' of the VM_RT column.
    ''' </summary>
    Dim marrRoomType As ArrayList

    Dim m_StartDate As Date
    Dim m_EndDate As Date
    ''' <summary>
    ''' Accounting date taken at load; the calendar handler never lets the start date fall before
    ''' it.
    ''' </summary>
    Dim m_AuditDate As Date

    ''' <summary>
    ''' View over m_dtRT shared by the grid edit handler and the OK handler. Each sets its own
    ''' RowStateFilter and RowFilter before use, so neither may rely on the other's settings.
    ''' </summary>
    Dim m_dv As DataView
    Dim m_aCmdList As ArrayList = New ArrayList

    ''' <summary>
    ''' Plan code preselected in the combo when the form loads, so it must be set before the form is
    ''' shown.
    ''' </summary>
    Private m_StartPlanCodeID As Integer
    Public Property StartingPlanCodeID() As Integer
        Get
            Return m_StartPlanCodeID
        End Get
        Set(ByVal Value As Integer)
            m_StartPlanCodeID = Value
        End Set
    End Property
    ''' <summary>
    ''' StartDate and EndDate keep only the date part, so comparisons with the accounting date
    ''' ignore the time of day.
    ''' </summary>
    Public Property StartDate() As Date
        Get
            Return m_StartDate
        End Get
        Set(ByVal Value As Date)
            m_StartDate = Value.Date
        End Set
    End Property
    Public Property EndDate() As Date
        Get
            Return m_EndDate
        End Get
        Set(ByVal Value As Date)
            m_EndDate = Value.Date
        End Set
    End Property

    ''' <summary>
    ''' Toggles the shared calendar at the start-date spot; Top 56 is the value Cal1_DateChanged
    ''' reads to know the pick is for the start box. It opens on the current start date, or on the
    ''' accounting time stamp when the box holds no date.
    ''' </summary>
    Private Sub pbStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbStart.Click
        Cal1.Top = 56
        Cal1.Left = 88
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled
        If Cal1.Visible = True Then
            Cal1.BringToFront()
            If IsDate(Trim(txtDtFrom.Text)) Then
                Cal1.SetDate(CDate(Trim(txtDtFrom.Text)))
            Else
                Cal1.SetDate(AccountingTimeStamp)
            End If
            Cal1.BringToFront()
        End If
    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        ' The calendar's Y position, set by pbStart or pbEnd, decides which box gets the pick.
        Select Case Cal1.Location.Y
            Case 56
                txtDtFrom.Text = e.Start.ToShortDateString()
                m_StartDate = CDate(txtDtFrom.Text)
            Case 96
                txtDtTo.Text = e.End.ToShortDateString()
                m_EndDate = CDate(txtDtTo.Text)
        End Select

        ' Re-reads both boxes, then clamps: the start is no earlier than the audit date and the
        ' end is no earlier than the start. Picking a start after the current end moves the end up
        ' to the same day.
        If IsDate(Trim(txtDtFrom.Text)) Then
            m_StartDate = CDate(Trim(txtDtFrom.Text))
        End If
        If DateTime.Compare(m_AuditDate, m_StartDate) > 0 Then
            m_StartDate = m_AuditDate
        End If

        If IsDate(Trim(txtDtTo.Text)) Then
            m_EndDate = CDate(Trim(txtDtTo.Text))
        End If
        If DateTime.Compare(m_StartDate, m_EndDate) > 0 Then
            m_EndDate = m_StartDate
        End If

        txtDtFrom.Text = m_StartDate.ToShortDateString()
        txtDtTo.Text = m_EndDate.ToShortDateString()
        Cal1.Visible = False
        Cal1.Enabled = False
        Cal1.SendToBack()

        ' Rebuilds the grid for the new start date, so any APPLY ticks are lost.
        SetupGrid()
    End Sub

    Private Sub frm_MRAvailStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Translate.TranslateForm(Me)

        m_bLoading = True

        ' Defaults the range. A start before the accounting date moves up to it, and an end before
        ' it becomes start plus 13 days, a 14-day inclusive window. With neither property set,
        ' both defaults apply.
        m_AuditDate = AccountingTimeStamp.Date
        If m_StartDate < m_AuditDate Then
            m_StartDate = m_AuditDate
        End If
        If m_EndDate < m_AuditDate Then
            m_EndDate = m_StartDate.AddDays(13)
        End If
        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString

        ' The combos must be filled before SetupGrid, which reads the plan code selection and the
        ' room-type list.
        SetupComboBox()
        cboStatus.SelectedIndex = 0
        cboPlanCode.SelectedValue = m_StartPlanCodeID
        SetupGrid()

        m_bLoading = False
    End Sub
    Private Sub SetupComboBox()
        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        ' The blank ID-0 entry gives room types with VM_RoomTypeID 0 an empty caption in the grid.
        marrRoomType.Insert(0, New ComboArray("", 0))
        ' Only plan codes matching UpdateCRSStatus=1 are offered.
        marrPlanCode = Utility.BuildComboArray("MR_PlanCode", "PlanCode", "MR_PlanCodeID", "", "", "UpdateCRSStatus=1", "PlanCode", True)
        cboPlanCode.DataSource = marrPlanCode
        cboPlanCode.DisplayMember = "Description"
        cboPlanCode.ValueMember = "ID"
        AddHandler cboPlanCode.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    ''' <summary>
    ''' Rebuilds the unbound grid from RoomTypeSelectGrid and replaces m_dv, so anything ticked
    ''' before is discarded.
    ''' </summary>
    Private Sub SetupGrid()
        Dim nRow As Integer
        Dim hashRoomTypes As ListDictionary = New ListDictionary
        Dim RoomType As ComboArray

        grdMRRT.Clear()
        grdMRRT.Rows.Count = 1

        ' The rows depend on both the selected plan code and the start date; the end date plays no
        ' part.
        m_dtRT = RoomTypeSelectGrid(cboPlanCode.SelectedValue, m_StartDate)

        m_dv = New DataView(m_dtRT)

        grdMRRT.Cols.Count = 5
        grdMRRT.Rows.Count = m_dtRT.Rows.Count + 1

        ' Hidden column 0 keeps MR_RoomTypeID, the key grdMRRT_AfterEdit uses to find the data
        ' row. That key still finds the right row after the user sorts the grid.
        grdMRRT.Cols(0).AllowEditing = False   ' MR_RT ID
        grdMRRT.Cols(0).Visible = False
        grdMRRT.Cols(1).AllowEditing = True     ' APPLY
        grdMRRT.Cols(1).Visible = True
        grdMRRT.Cols(2).AllowEditing = False    ' VM_RT
        grdMRRT.Cols(3).AllowEditing = False    ' MR_RT
        grdMRRT.Cols(4).AllowEditing = False    ' Amenity

        grdMRRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdMRRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdMRRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdMRRT.Cols(4).TextAlign = TextAlignEnum.LeftCenter

        grdMRRT.Cols(1).Width = 80
        grdMRRT.Cols(2).Width = 80
        grdMRRT.Cols(3).Width = 90
        grdMRRT.Cols(4).Width = 90

        grdMRRT.Item(0, 1) = m_sMsg_5_UC_APPLY
        grdMRRT.Item(0, 2) = m_sMsg_5_UC_VM_RT
        grdMRRT.Item(0, 3) = m_sMsg_5_UC_MR_RT
        grdMRRT.Item(0, 4) = m_sMsg_7_UC_AMENITY

        PaintGrid(grdMRRT, 0, 1, 0, grdMRRT.Cols.Count - 1, -1, -1, -1, -1)

        grdMRRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdMRRT.ShowSortPosition = ShowSortPositionEnum.Both

        nRow = 0
        grdMRRT.Cols(0).DataType = GetType(Integer)
        ' The Boolean type makes the APPLY column show checkboxes.
        grdMRRT.Cols(1).DataType = GetType(Boolean)
        grdMRRT.Cols(2).DataType = GetType(Integer)
        grdMRRT.Cols(3).DataType = GetType(String)
        grdMRRT.Cols(4).DataType = GetType(String)

        ' Grid row n+1 mirrors table row n, since row 0 is the header; every APPLY starts
        ' unticked.
        Do While nRow < m_dtRT.Rows.Count
            grdMRRT.Rows.Add()
            grdMRRT.Item(nRow + 1, 0) = CInt(m_dtRT.Rows(nRow).Item("MR_RoomTypeID"))
            grdMRRT.Item(nRow + 1, 1) = False
            grdMRRT.Item(nRow + 1, 2) = CInt(m_dtRT.Rows(nRow).Item("VM_RoomTypeID"))
            grdMRRT.Item(nRow + 1, 3) = CStr(m_dtRT.Rows(nRow).Item("MR_RoomType"))
            grdMRRT.Item(nRow + 1, 4) = CStr(m_dtRT.Rows(nRow).Item("RoomQualifier"))
            nRow += 1
        Loop

        ' Fixes the grid at one header row plus one row per room type, whatever rows were added
        ' inside the loop.
        grdMRRT.Rows.Count = nRow + 1

        ' ListDictionary.Add throws if two room types share an ID.
        For Each RoomType In marrRoomType
            hashRoomTypes.Add(RoomType.ID, Trim(RoomType.Description))
        Next

        ' The map shows the room type description in place of the VM_RoomTypeID number.
        grdMRRT.Cols(2).DataMap = hashRoomTypes
        grdMRRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdMRRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter

    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The cancel and OK buttons switch between their _G and _B translated images as the mouse
    ''' leaves and enters.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    ''' <summary>
    ''' For each ticked room type, sends the status for the whole range, then stores it day by day.
    ''' The form closes afterwards even when the dates are invalid or the device is unreachable.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Dim dr As DataRowView
        Dim nStat As Integer
        Dim sStat As String
        Dim wholesaler_id As Integer
        Dim nRowCode As Integer
        Dim dtToday As Date
        Dim B00 As Boolean
        Dim nNumNights As Integer
        Dim aCmdList As New ArrayList
        Dim i As Integer

        Cursor.Current = Cursors.WaitCursor

        ' Today is the accounting date with the time dropped by a string round trip; the start is
        ' clamped to it here, not to m_AuditDate.
        dtToday = CDate(AccountingTimeStamp.ToShortDateString)

        ' Plan code -1 means no wholesaler (-1) and the RACK plan in the device commands.
        If cboPlanCode.SelectedValue <> -1 Then
            wholesaler_id = Business.MakeRes.GetDiscountCodeIDByPlanCodeID(cboPlanCode.SelectedValue)
        Else
            wholesaler_id = -1
        End If

        If IsDate(Trim(txtDtFrom.Text)) = True Then
            m_StartDate = CDate(Trim(txtDtFrom.Text))
            If dtToday > m_StartDate Then
                m_StartDate = dtToday
            End If

            If IsDate(Trim(txtDtTo.Text)) = True Then
                m_EndDate = CDate(Trim(txtDtTo.Text))
                If DateTime.Compare(m_StartDate, m_EndDate) > 0 Then
                    m_EndDate = m_StartDate
                End If

                ' Only OPEN maps to status 0; any other choice is stored as 3.
                If Trim(UCase(cboStatus.Text)) = m_sMsg_4_UC_OPEN Then
                    nStat = 0
                Else
                    nStat = 3
                End If

                ' When the Make-Res license is on, the device must answer isDevActive before
                ' anything is sent or stored.
                If (LicenseKey.CRMakeRes = True) AndAlso (DeviceServer.isDevActive("CRM", 15000) = False) Then
                    MsgBox(m_sMsg_53_Could_not_Connect_to_MakeRes_Device_U, MsgBoxStyle.OkOnly, m_sMsg_14_Update_Failed)
                Else
                    ' ModifiedCurrent keeps only rows edited through grdMRRT_AfterEdit. The row
                    ' filter then drops rows that were ticked and unticked, since those are
                    ' modified but Selected is False.
                    m_dv.RowStateFilter = DataViewRowState.ModifiedCurrent
                    m_dv.RowFilter = "Selected <> 0"
                    m_dv.Sort = ""
                    For Each dr In m_dv
                        If CBool(dr.Item("Selected")) Then
                            Dim dtCurDate As Date = m_StartDate
                            ' Inclusive day count: a start and end two days apart give 3.
                            Dim numDays As Integer = Math.Abs(DateDiff(DateInterval.Day, m_EndDate, m_StartDate)) + 1

                            aCmdList.Clear()
                            If cboPlanCode.SelectedValue = -1 Then
                                aCmdList = MR_PSTATUS_1Up(m_StartDate, m_EndDate, dr.Item("VM_RoomTypeID"), "RACK", Trim(UCase(cboStatus.Text)), numDays)
                            Else
                                aCmdList = MR_PSTATUS_1Up(m_StartDate, m_EndDate, dr.Item("VM_RoomTypeID"), Trim(cboPlanCode.Text), Trim(UCase(cboStatus.Text)), numDays)
                            End If

                            ' Every command built for the range goes out with the ksiResType
                            ' function code.
                            For i = 0 To aCmdList.Count - 1
                                DeviceServer.sbSendMR(enFNCodesToMR.ksiResType, aCmdList(i))
                            Next

                            ' Stores the chosen status for every day of the range, one call per
                            ' day.
                            Do While dtCurDate <= m_EndDate
                                UpdateMRAvailStatus(dtCurDate, dr.Item("VM_RoomTypeID"), wholesaler_id, nStat)

                                ' After an OPEN, the status stored for this day is read back. For
                                ' soft close, MLOS or CTA, a one-day command is sent with the
                                ' matching night count.
                                If nStat <= 0 Then
                                    nNumNights = 1
                                    ' The status and night counts are looked up per room type only
                                    ' when MinNightStayByRT is on; otherwise -1 is passed for
                                    ' every room type.
                                    Dim roomTypeIDForNumNights As Integer = If(Business.TwoWay.MinNightStayByRT() = False, -1, CInt(dr.Item("VM_RoomTypeID")))
                                    nRowCode = Business.MakeRes.GetAvailStatusByDate(dtCurDate, roomTypeIDForNumNights, wholesaler_id)
                                    ' Codes 0, 2 and 3 leave B00 False and send nothing. A code
                                    ' outside 0-5 also sends nothing, because B00 was reset at the
                                    ' end of the previous day.
                                    Select Case nRowCode
                                        Case 0
                                            sStat = "OPEN"
                                            B00 = False
                                        Case 1
                                            sStat = "SOFT_CLOSE"
                                            nNumNights = GetNumNightsSoftClose(dtCurDate, roomTypeIDForNumNights, wholesaler_id)
                                            B00 = True
                                        Case 2
                                            sStat = "CLOSE"
                                            nNumNights = GetNumNightsClose(dtCurDate, roomTypeIDForNumNights, wholesaler_id)
                                            B00 = False
                                        Case 3
                                            sStat = "CLOSE"
                                            B00 = False
                                        Case 4
                                            sStat = "MLOS"
                                            nNumNights = GetNumNightsClose(dtCurDate, roomTypeIDForNumNights, wholesaler_id)
                                            B00 = True
                                        Case 5
                                            sStat = "CTA"
                                            nNumNights = 1
                                            B00 = True
                                    End Select

                                    If B00 = True Then
                                        aCmdList.Clear()
                                        aCmdList = MR_PSTATUS_1Up(dtCurDate, dtCurDate, dr.Item("VM_RoomTypeID"), If(cboPlanCode.SelectedValue = -1, "RACK", Trim(cboPlanCode.Text)), sStat, nNumNights)
                                        For i = 0 To aCmdList.Count - 1
                                            DeviceServer.sbSendMR(enFNCodesToMR.ksiResType, aCmdList(i))
                                        Next
                                    End If

                                    ' Resets the flag so the next day's send depends only on that
                                    ' day's code.
                                    B00 = False
                                    nRowCode = 0
                                End If

                                dtCurDate = dtCurDate.AddDays(1)
                            Loop
                        End If
                    Next
                End If
            End If
        End If

        Cursor.Current = Cursors.Arrow
        Me.Close()
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    ''' <summary>
    ''' Same toggle as pbStart but at Top 96, which routes the pick to the end box. It opens on the
    ''' end date, else the start date, else the accounting time stamp.
    ''' </summary>
    Private Sub pbEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbEnd.Click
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
                Cal1.SetDate(AccountingTimeStamp)
            End If
            Cal1.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' The grid is unbound, so an APPLY tick reaches the data only here. The matching m_dtRT rows
    ''' get Selected, and BeginEdit/EndEdit mark them modified for the OK handler's ModifiedCurrent
    ''' filter.
    ''' </summary>
    Private Sub grdMRRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdMRRT.AfterEdit
        Dim drv As DataRowView

        If e.Col = 1 Then
            m_dv.RowStateFilter = DataViewRowState.CurrentRows
            ' Matches on the hidden MR_RoomTypeID, so the right row is found even after sorting;
            ' every row with that ID is updated.
            m_dv.RowFilter = "MR_RoomTypeID=" & grdMRRT.Item(e.Row, 0)
            For Each drv In m_dv
                drv.BeginEdit()
                drv.Item("Selected") = CBool(grdMRRT.Item(e.Row, 1))
                drv.EndEdit()
            Next
        End If
    End Sub

    ''' <summary>
    ''' A new plan code needs a new room-type list, so the grid is rebuilt and its ticks are
    ''' cleared.
    ''' </summary>
    Private Sub cboPlanCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPlanCode.SelectionChangeCommitted
        SetupGrid()
    End Sub

    ''' <summary>
    ''' Swallows every key so the date boxes change only through the calendar.
    ''' </summary>
    Private Sub txtDtFrom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtFrom.KeyPress, txtDtTo.KeyPress
        e.Handled = True
    End Sub
End Class
