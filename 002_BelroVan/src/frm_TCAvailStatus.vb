' Lets the user pick a date range, an open/close status, a plan code and a set of room types, then
' pushes availability status for each selected room type and day to an external channel device and
' stores it through the business layer. Load clamps the dates, fills the combos and builds the
' grid. The calendar handlers and the plan-code combo rebuild the grid, and each rebuild clears
' every Apply tick. Ticks in the grid are copied into the "Selected" column of a DataTable, and
' the OK handler reads that column through a DataView. Option Compare Text makes the "=" string
' comparisons below case-insensitive.
Option Compare Text

Imports System.Collections.Specialized
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Public Class frm_TCAvailStatus
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public so a caller can replace the texts; the first four become the grid column headers, and
    ''' the OPEN text is what the status combo is compared against in pbOK_Click.
    ''' </summary>
    Public m_sMsg_5_UC_APPLY As String = "APPLY"
    Public m_sMsg_5_UC_VM_RT As String = "VM RT"
    Public m_sMsg_5_UC_TC_RT As String = "TC RT"
    Public m_sMsg_7_UC_AMENITY As String = "AMENITY"
    Public m_sMsg_4_UC_OPEN As String = "OPEN"
    Public m_sMsg_56_Could_not_Connect_to_TravelClick_Device As String = "Could not Connect to TravelClick Device, Update Aborted!"
    Public m_sMsg_14_Update_Failed As String = "Update Failed!"

    Private m_bLoading As Boolean
    ''' <summary>
    ''' Replaced on every SetupGrid call, and m_dv is rebuilt over the new table, so "Selected"
    ''' flags set by earlier ticks do not survive a rebuild.
    ''' </summary>
    Private m_dtRT As New DataTable

    Private marrPlanCode As ArrayList
    ''' <summary>
    ''' Built once in SetupComboBox and read by SetupGrid for the column 2 DataMap, so SetupComboBox
    ''' must run before the first SetupGrid.
    ''' </summary>
    Private marrRoomType As ArrayList

    Private m_StartDate As Date
    Private m_EndDate As Date
    Private m_dv As DataView
    Private m_aCmdList As New ArrayList
    ''' <summary>
    ''' Only used in Load to preselect the plan code combo; a value not in the list leaves the
    ''' selection to the combo.
    ''' </summary>
    Private m_StartPlanCodeID As Integer

    Public Enum eCmdType
        PCLOSE
        POPEN
        POVERALL
        PSPECIFIC
        PGUARANTEE
        PRATE
        PSTATUS
    End Enum

    Public Property StartingPlanCodeID() As Integer
        Get
            Return m_StartPlanCodeID
        End Get
        Set(ByVal Value As Integer)
            m_StartPlanCodeID = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter strips the time part, but the calendar and OK handlers write m_StartDate directly
    ''' and bypass it.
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
    ''' The calendar's Y position of 56 is what Cal1_DateChanged uses to know the pick belongs to
    ''' the From box. A second click toggles the calendar off again.
    ''' </summary>
    Private Sub pbStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbStart.Click
        Cal1.Top = 56
        Cal1.Left = 88
        Cal1.Visible = Not (Cal1.Visible)
        Cal1.Enabled = Not (Cal1.Enabled)
        If Cal1.Visible = True Then
            Cal1.BringToFront()

            If IsDate(Trim(txtDtFrom.Text)) = True Then
                Cal1.SetDate(CDate(Trim(txtDtFrom.Text)))
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp())
            End If
            Cal1.BringToFront()
        End If
    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        ' Dispatches on where the calendar was placed: 56 by pbStart_Click and 96 by pbEnd_Click;
        ' any other position updates neither box.
        Select Case Cal1.Location.Y
            Case 56
                txtDtFrom.Text = e.Start.ToShortDateString
                m_StartDate = CType(txtDtFrom.Text, Date)
            Case 96
                txtDtTo.Text = e.End.ToShortDateString
                m_EndDate = CType(txtDtTo.Text, Date)
        End Select
        Cal1.Visible = False
        Cal1.Enabled = False
        Cal1.SendToBack()
        ' Rebuilding the grid here clears all Apply ticks whenever a date is picked.
        SetupGrid()
    End Sub

    Private Sub frm_TCAvailStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        m_bLoading = True

        ' Dates before the accounting day are pulled forward. With neither property set, both
        ' start at Date.MinValue, so start becomes today and end becomes today plus 13, a 14-day
        ' range. An end before today is always reset to start plus 13, even if start is later than
        ' today.
        Dim sToday As Date = Utility.AccountingTimeStamp.Date
        If m_StartDate < sToday Then m_StartDate = sToday
        If m_EndDate < sToday Then
            m_EndDate = m_StartDate.AddDays(13)
        End If
        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString

        SetupComboBox()
        ' Selects the first status entry; the OK handler treats anything other than OPEN as the
        ' closed case.
        cboStatus.SelectedIndex = 0
        cboPlanCode.SelectedValue = m_StartPlanCodeID
        SetupGrid()
        m_bLoading = False

    End Sub

    Private Sub SetupComboBox()

        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        ' The blank entry with ID 0 gives room types with ID 0 an empty label in the grid's
        ' DataMap.
        marrRoomType.Insert(0, New ComboArray("", 0))

        ' Only plan codes flagged UpdateCRSStatus=1 are offered, ordered by PlanCode.
        marrPlanCode = Utility.BuildComboArray("TC_PlanCode", "PlanCode", "TC_PlanCodeID", "", "", "UpdateCRSStatus=1", "PlanCode", True)
        cboPlanCode.DataSource = marrPlanCode
        cboPlanCode.DisplayMember = "Description"
        cboPlanCode.ValueMember = "ID"
        AddHandler cboPlanCode.KeyDown, AddressOf Utility.ComboKeyDown

    End Sub

    Private Sub SetupGrid()

        Dim iRow As Integer
        Dim lDict As New ListDictionary

        grdTCRT.Clear()
        ' Fetches a fresh table, so edits made through the previous view are discarded.
        grdTCRT.Rows.Count = 1
        m_dtRT = TravelClick.RoomTypeSelectGrid
        m_dv = New DataView(m_dtRT)

        grdTCRT.Cols.Count = 5
        grdTCRT.Rows.Count = m_dtRT.Rows.Count + 1
        grdTCRT.Cols(0).AllowEditing = False
        grdTCRT.Cols(0).Visible = False
        grdTCRT.Cols(1).AllowEditing = True
        grdTCRT.Cols(1).Visible = True
        grdTCRT.Cols(2).AllowEditing = False
        grdTCRT.Cols(3).AllowEditing = False
        grdTCRT.Cols(4).AllowEditing = False

        grdTCRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTCRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTCRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTCRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter

        grdTCRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdTCRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdTCRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdTCRT.Cols(4).TextAlign = TextAlignEnum.LeftCenter

        grdTCRT.Cols(1).Width = 80
        grdTCRT.Cols(2).Width = 80
        grdTCRT.Cols(3).Width = 90
        grdTCRT.Cols(4).Width = 90

        'paint the grid
        grdTCRT(0, 1) = m_sMsg_5_UC_APPLY
        grdTCRT(0, 2) = m_sMsg_5_UC_VM_RT
        grdTCRT(0, 3) = m_sMsg_5_UC_TC_RT
        grdTCRT(0, 4) = m_sMsg_7_UC_AMENITY
        PaintGrid(grdTCRT, 0, 1, 0, grdTCRT.Cols.Count - 1, -1, -1, -1, -1)

        grdTCRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdTCRT.ShowSortPosition = ShowSortPositionEnum.Both

        iRow = 0

        ' Column 1 is typed Boolean so it renders as a checkbox, the only editable cell in each
        ' row.
        grdTCRT.Cols(0).DataType = GetType(Integer)
        grdTCRT.Cols(1).DataType = GetType(Boolean)
        grdTCRT.Cols(2).DataType = GetType(Integer)
        grdTCRT.Cols(3).DataType = GetType(String)
        grdTCRT.Cols(4).DataType = GetType(String)

        While iRow < m_dtRT.Rows.Count
            grdTCRT.Rows.Add()
            ' The hidden column 0 holds the key that grdTCRT_AfterEdit filters the DataView on.
            grdTCRT.Item(iRow + 1, 0) = CInt(m_dtRT.Rows(iRow).Item("TC_RoomTypeID"))
            ' Every row starts unticked; the DataTable's own "Selected" value is not read back
            ' into the grid.
            grdTCRT.Item(iRow + 1, 1) = False
            grdTCRT.Item(iRow + 1, 2) = CInt(m_dtRT.Rows(iRow).Item("VM_RoomTypeID"))
            grdTCRT.Item(iRow + 1, 3) = CStr(m_dtRT.Rows(iRow).Item("TC_RoomType"))
            grdTCRT.Item(iRow + 1, 4) = CStr(m_dtRT.Rows(iRow).Item("RoomQualifier"))
            iRow = iRow + 1
        End While

        ' Example with 3 data rows: the count is set to 4, three Adds raise it to 7, and this line
        ' cuts it back to 4 (header plus 3).
        grdTCRT.Rows.Count = (iRow + 1)

        Dim aRT As ComboArray
        For Each aRT In marrRoomType
            ' ListDictionary.Add throws on a duplicate key, so two room types with the same ID
            ' would abort the grid build.
            lDict.Add(aRT.ID, Trim(aRT.Description))
        Next
        ' Column 2 stores the numeric VM_RoomTypeID but shows its description through this map.
        grdTCRT.Cols(2).DataMap = lDict
        grdTCRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdTCRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter

    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

        Dim dtDate As Date
        Dim sCMD As String = ""
        Dim iDayCount As Integer
        Dim iDiscountCodeID As Integer
        Dim iAvailStatus As Integer
        Dim iDateStatus As Integer
        Dim bSend As Boolean
        Dim iNumNights As Integer
        Dim sStatusText As String = ""
        Dim drvTemp As DataRowView

        Cursor.Current = Cursors.WaitCursor
        ' Round-tripping through a short date string drops the time, giving today at midnight for
        ' the clamp below.
        dtDate = CDate(Utility.AccountingTimeStamp.ToShortDateString)

        ' A plan code value of -1 means RACK: the discount ID is -1 and "RACK" is sent as the plan
        ' text.
        If cboPlanCode.SelectedValue <> -1 Then
            iDiscountCodeID = TravelClick.GetDiscountCodeIDByPlanCodeID(CInt(cboPlanCode.SelectedValue))
        Else
            iDiscountCodeID = -1
        End If

        ' If either date box does not parse, nothing is stored or sent, but the form still closes
        ' at the end.
        If IsDate(Trim(txtDtFrom.Text)) = True Then

            m_StartDate = CType(Trim(txtDtFrom.Text), Date)
            ' The start is clamped to today and the end to the start, so the day loop below runs
            ' at least once.
            If dtDate > m_StartDate Then m_StartDate = dtDate

            If IsDate(Trim(txtDtTo.Text)) = True Then

                m_EndDate = CType(Trim(txtDtTo.Text), Date)
                If m_StartDate > m_EndDate Then m_EndDate = m_StartDate

                ' OPEN maps to 0 and every other status to 3; only 0 triggers the per-day re-send
                ' of restrictions below.
                If Trim(UCase(cboStatus.Text)) = m_sMsg_4_UC_OPEN Then
                    iAvailStatus = 0
                Else
                    iAvailStatus = 3
                End If

                ' The device check is made only when the license flag is set. If it fails, a
                ' message is shown, nothing is updated, and the form still closes.
                If Globals.LicenseKey.CRTravelClick AndAlso Not Globals.DeviceServer.isDevActive("CRT", 15000) Then
                    MsgBox(m_sMsg_56_Could_not_Connect_to_TravelClick_Device, MsgBoxStyle.OkOnly, m_sMsg_14_Update_Failed)
                Else
                    ' Resets whatever filter grdTCRT_AfterEdit left on the shared view, so all
                    ' ticked rows are visited, not just the last one edited.
                    m_dv.RowStateFilter = DataViewRowState.CurrentRows
                    m_dv.RowFilter = "Selected <> 0"
                    m_dv.Sort = ""

                    For Each drvTemp In m_dv
                        dtDate = m_StartDate
                        ' Example: start 1 Mar and end 3 Mar give DateDiff of -2, so Abs gives 2
                        ' and plus one gives 3 days.
                        iDayCount = CInt(Math.Abs(DateDiff(Microsoft.VisualBasic.DateInterval.Day, m_EndDate, m_StartDate)) + 1)
                        If cboPlanCode.SelectedValue = -1 Then
                            ' A single command covering the whole range and the chosen status is
                            ' sent first for each room type; an empty command is skipped.
                            sCMD = TravelClick.TC_PSTATUS_1Up(m_StartDate, m_EndDate, CInt(drvTemp("VM_RoomTypeID")), "RACK", Trim(UCase(cboStatus.Text)), iDayCount)
                        Else
                            sCMD = TravelClick.TC_PSTATUS_1Up(m_StartDate, m_EndDate, CInt(drvTemp("VM_RoomTypeID")), Trim(cboPlanCode.Text), Trim(UCase(cboStatus.Text)), iDayCount)
                        End If
                        If sCMD <> "" Then Call Globals.DeviceServer.sbSendTC(enFNCodesToTC.TCAVAILUPDATE, sCMD)
                        ' Each day is stored separately. When opening, the status stored for that
                        ' day is then read back so restrictions that are still in force can be
                        ' sent again as one-day commands.
                        While dtDate <= m_EndDate
                            Call TravelClick.UpdateTCAvailStatus(dtDate, CInt(drvTemp("VM_RoomTypeID")), iDiscountCodeID, iAvailStatus)

                            If iAvailStatus <= 0 Then
                                iNumNights = 1
                                iDateStatus = TravelClick.GetAvailStatusByDate(dtDate, CInt(drvTemp("VM_RoomTypeID")), iDiscountCodeID)
                                ' Codes 1, 4 and 5 are re-sent with their night counts; codes 0, 2
                                ' and 3 are not sent. Any other code leaves bSend False from the
                                ' reset below and is skipped.
                                Select Case iDateStatus
                                    Case 0
                                        sStatusText = "OPEN"
                                        bSend = False
                                    Case 1
                                        sStatusText = "SOFT_CLOSE"
                                        iNumNights = TravelClick.GetNumNightsSoftClose(dtDate, CInt(drvTemp("VM_RoomTypeID")), iDiscountCodeID)
                                        bSend = True
                                    Case 2
                                        sStatusText = "CLOSE"
                                        iNumNights = TravelClick.GetNumNightsClose(dtDate, CInt(drvTemp("VM_RoomTypeID")), iDiscountCodeID)
                                        bSend = False
                                    Case 3
                                        sStatusText = "CLOSE"
                                        bSend = False
                                    Case 4
                                        sStatusText = "MLOS"
                                        iNumNights = TravelClick.GetNumNightsClose(dtDate, CInt(drvTemp("VM_RoomTypeID")), iDiscountCodeID)
                                        bSend = True
                                    Case 5
                                        sStatusText = "CTA"
                                        iNumNights = 1
                                        bSend = True
                                End Select

                                If bSend = True Then
                                    sCMD = TravelClick.TC_PSTATUS_1Up(dtDate, dtDate, CInt(drvTemp("VM_RoomTypeID")), If(cboPlanCode.SelectedValue = -1, "RACK", Trim(cboPlanCode.Text)), sStatusText, iNumNights)
                                    If sCMD <> "" Then Call Globals.DeviceServer.sbSendTC(enFNCodesToTC.TCAVAILUPDATE, sCMD)
                                Else
                                    sCMD = ""
                                End If

                                ' Clears per-day state so a stale command or send flag cannot
                                ' carry into the next date.
                                sCMD = ""
                                bSend = False
                                iDateStatus = 0
                            End If

                            dtDate = dtDate.AddDays(1)
                        End While
                    Next
                End If
            End If
        End If

        Cursor.Current = Cursors.Arrow

        ' Closes whether or not anything was sent.
        Me.Close()
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    Private Sub pbEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbEnd.Click
        ' Y of 96 marks the calendar as the To picker. It opens on the To date, else the From
        ' date, else the accounting time.
        Cal1.Top = 96
        Cal1.Left = 88
        Cal1.Visible = Not (Cal1.Visible)
        Cal1.Enabled = Not (Cal1.Enabled)
        If Cal1.Visible = True Then
            Cal1.BringToFront()
            If IsDate(Trim(txtDtTo.Text)) = True Then
                Cal1.SetDate(CDate(Trim(txtDtTo.Text)))
            ElseIf IsDate(Trim(txtDtFrom.Text)) = True Then
                Cal1.SetDate(CDate(Trim(txtDtFrom.Text)))
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp())
            End If
            Cal1.BringToFront()
        End If
    End Sub

    Private Sub grdTCRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTCRT.AfterEdit
        ' Only the Apply column is mirrored. The tick is written to every DataTable row sharing
        ' this TC_RoomTypeID, and pbOK_Click reads those rows.
        If e.Col = 1 Then
            m_dv.RowStateFilter = DataViewRowState.CurrentRows
            m_dv.RowFilter = "TC_RoomTypeID=" & grdTCRT.Item(e.Row, 0)
            For Each drvTemp As DataRowView In m_dv
                drvTemp.BeginEdit()
                drvTemp.Item("Selected") = CBool(grdTCRT.Item(e.Row, 1))
                drvTemp.EndEdit()
            Next
        End If
    End Sub

    Private Sub cboPlanCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPlanCode.SelectionChangeCommitted
        ' Changing the plan code rebuilds the grid and drops all ticks.
        SetupGrid()
    End Sub

    Private Sub txtDtFrom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtFrom.KeyPress, txtDtTo.KeyPress
        ' Swallowing every keystroke makes both date boxes read-only to typing, so dates come only
        ' from the calendar or from Load.
        e.Handled = True
    End Sub

End Class
