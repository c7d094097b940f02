' Lets a user open or close availability for chosen room types over a date range, sending the
' change to a device and storing a status for each date. On load, the StartDate and EndDate
' properties are clamped to the accounting date, the plan-code combo is filled and the grid is
' built from room-type rows. The date textboxes change only through one shared calendar, whose
' vertical position records which date it is editing. Ticking a grid row writes a Selected flag
' into m_dv, and OK reads back only the flagged rows, sending a range command and then walking
' each date.
Option Compare Text
Option Explicit On

Imports BelroVan.Business

Public Class frm_VM_AvailStatus

    ''' <summary>
    ''' Column captions and messages are public fields rather than constants; SetupGrid writes the
    ''' first four into the header row, and pbOK_Click compares the status text against
    ''' m_sMsg_4_UC_OPEN.
    ''' </summary>
    Public m_sMsg_5_UC_APPLY As String = "APPLY"
    Public m_sMsg_5_UC_VM_RT As String = "VM RT"
    Public m_sMsg_5_UC_TC_RT As String = "TC RT"
    Public m_sMsg_7_UC_AMENITY As String = "AMENITY"
    Public m_sMsg_4_UC_OPEN As String = "OPEN"
    Public m_sMsg_54_Could_not_Connect_to_RateTiger_Device_ As String _
        = "Could not Connect to RateTiger Device, Update Aborted!"
    Public m_sMsg_14_Update_Failed As String = "Update Failed!"
    Private m_bLoading As Boolean
    ''' <summary>
    ''' m_dtRT holds the room-type rows behind the grid, and m_dv wraps it; the Selected column of
    ''' m_dv links grid ticks to the rows pbOK_Click processes.
    ''' </summary>
    Private m_dtRT As New DataTable
    Private marrPlanCode As ArrayList
    Private marrRoomType As ArrayList
    Private m_StartDate As Date
    Private m_EndDate As Date
    Private m_dv As DataView
    Private m_aCmdList As New ArrayList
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

    ''' <summary>
    ''' The form reads this in Load to preselect the plan code, so it must be set before the form is
    ''' shown.
    ''' </summary>
    Public Property StartingPlanCodeID() As Integer
        Get
            Return m_StartPlanCodeID
        End Get
        Set(ByVal Value As Integer)
            m_StartPlanCodeID = Value
        End Set
    End Property

    Public Property StartDate() As Date
        Get
            Return m_StartDate
        End Get
        Set(ByVal Value As Date)
            ' Only the date part is kept, so comparisons with the accounting date, which is also
            ' taken at midnight, are not thrown off by a time of day.
            m_StartDate = CDate(Value).Date
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            Return m_EndDate
        End Get
        Set(ByVal Value As Date)
            m_EndDate = CDate(Value).Date
        End Set
    End Property

    Private Sub pbStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbStart.Click

        ' Y = 56 marks the calendar as editing the start date; Cal1_DateChanged reads this
        ' position back to decide which textbox to fill.
        Cal1.Top = 56
        Cal1.Left = 88
        ' A second click hides the calendar again, because both Visible and Enabled are flipped.
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled
        If Cal1.Visible = True Then
            Cal1.BringToFront()
            If IsDate(Trim(txtDtFrom.Text)) Then
                Cal1.SetDate(CDate(Trim(txtDtFrom.Text)))
            Else
                ' When the start text is not a date, the calendar opens on the accounting
                ' timestamp.
                Cal1.SetDate(Utility.AccountingTimeStamp())
            End If
            Cal1.BringToFront()
        End If

    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) _
        Handles Cal1.DateSelected

        ' The calendar's Y position, set by pbStart_Click (56) or pbEnd_Click (96), selects the
        ' target; any other position changes no field but still hides the calendar and rebuilds
        ' the grid.
        Select Case Cal1.Location.Y
            Case 56
                txtDtFrom.Text = e.Start.ToShortDateString
                m_StartDate = CDate(txtDtFrom.Text)
            Case 96
                txtDtTo.Text = e.End.ToShortDateString
                m_EndDate = CDate(txtDtTo.Text)
        End Select
        Cal1.Visible = False
        Cal1.Enabled = False
        Cal1.SendToBack()
        ' Rebuilding the grid reloads the room-type rows, which clears every Apply tick made
        ' before the date was picked.
        SetupGrid()

    End Sub

    Private Sub frm_VM_AvailStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim iCount As Integer
        Dim dtToday As Date

        Call Globals.Translate.TranslateForm(Me)
        m_bLoading = True
        dtToday = Utility.AccountingTimeStamp().Date
        ' A Date that was never set is the minimum date, so it is also replaced. For example, with
        ' neither property set and today as the accounting date, the range becomes today through
        ' today plus 13 days, 14 days inclusive.
        If m_StartDate < dtToday Then m_StartDate = dtToday
        If m_EndDate < dtToday Then m_EndDate = m_StartDate.AddDays(13)

        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString
        SetupComboBox()
        ' Selecting plan-code values only works after SetupComboBox has bound the data source.
        cboStatus.SelectedIndex = 0
        cboPlanCode.SelectedValue = m_StartPlanCodeID
        SetupGrid()
        m_bLoading = False

    End Sub

    Private Sub SetupComboBox()

        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", _
                                             "", "", "", "", True)
        ' A blank entry with ID 0 goes first so that a room-type ID of 0 shows as empty through
        ' the column-2 DataMap built in SetupGrid.
        marrRoomType.Insert(0, New ComboArray("", 0))
        ' The plan-code list is requested with the condition UpdateCRSStatus=1 and ordered by
        ' PlanCode; its ID values feed the -1 checks and the discount-code lookup in pbOK_Click.
        marrPlanCode = Utility.BuildComboArray("VM_RT_PlanCode", "PlanCode", "VM_RT_PlanCodeID", _
                                             "", "", "UpdateCRSStatus=1", "PlanCode", True)
        cboPlanCode.DataSource = marrPlanCode
        cboPlanCode.DisplayMember = "Description"
        cboPlanCode.ValueMember = "ID"
        ' This handler is attached each time the method runs; Load is the only caller.
        AddHandler cboPlanCode.KeyDown, AddressOf Utility.ComboKeyDown

    End Sub

    Private Sub SetupGrid()

        Dim lDate As Date
        Dim iCount As Integer
        Dim lDict As New System.Collections.Specialized.ListDictionary
        Dim marRoomType As ComboArray

        Call grdILRT.Clear()
        ' Resetting to the header row alone discards any rows and ticks from an earlier build
        ' before the table is reloaded.
        grdILRT.Rows.Count = 1
        m_dtRT = RateTiger.RoomTypeSelectGrid
        m_dv = New DataView(m_dtRT)
        grdILRT.Cols.Count = 5
        grdILRT.Rows.Count = m_dtRT.Rows.Count + 1
        grdILRT.Cols(0).AllowEditing = False
        grdILRT.Cols(0).Visible = False
        grdILRT.Cols(1).AllowEditing = True
        grdILRT.Cols(1).Visible = True
        grdILRT.Cols(2).AllowEditing = False
        grdILRT.Cols(3).AllowEditing = False
        grdILRT.Cols(4).AllowEditing = False
        grdILRT.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdILRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdILRT.Cols(1).Width = 80
        grdILRT.Cols(2).Width = 80
        grdILRT.Cols(3).Width = 90
        grdILRT.Cols(4).Width = 90
        grdILRT(0, 1) = m_sMsg_5_UC_APPLY
        grdILRT(0, 2) = m_sMsg_5_UC_VM_RT
        grdILRT(0, 3) = m_sMsg_5_UC_TC_RT
        grdILRT(0, 4) = m_sMsg_7_UC_AMENITY
        ' PaintGrid styles the header row (row 0) from column 1 through the last column.
        PaintGrid(grdILRT, 0, 1, 0, grdILRT.Cols.Count - 1, -1, -1, -1, -1)
        grdILRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdILRT.ShowSortPosition = CType(3, C1.Win.C1FlexGrid.ShowSortPositionEnum)
        iCount = 0
        ' Column types follow the room-type table: 0 is the hidden VM_RT_RoomTypeID key, 1 the
        ' Apply checkbox, 2 the VM_RoomTypeID shown through a DataMap, and 3 and 4 plain text.
        grdILRT.Cols(0).DataType = GetType(System.Int32)
        grdILRT.Cols(1).DataType = GetType(System.Boolean)
        grdILRT.Cols(2).DataType = GetType(System.Int32)
        grdILRT.Cols(3).DataType = GetType(System.String)
        grdILRT.Cols(4).DataType = GetType(System.String)
        ' Each data row i goes to grid row i + 1 because row 0 is the header.
        While iCount < m_dtRT.Rows.Count
            grdILRT.Rows.Add()
            grdILRT(iCount + 1, 0) = CInt(m_dtRT.Rows(iCount).Item("VM_RT_RoomTypeID"))
            grdILRT(iCount + 1, 1) = False
            grdILRT(iCount + 1, 2) = CInt(m_dtRT.Rows(iCount).Item("VM_RoomTypeID"))
            grdILRT(iCount + 1, 3) = CStr(m_dtRT.Rows(iCount).Item("VM_RT_RoomType"))
            grdILRT(iCount + 1, 4) = CStr(m_dtRT.Rows(iCount).Item("RoomQualifier"))
            iCount += 1
        End While
        ' Trims the grid back to one header row plus one row per table row, whatever count the
        ' Rows.Add calls left.
        grdILRT.Rows.Count = iCount + 1

        ' The DataMap turns the numeric VM_RoomTypeID in column 2 into its room-type description;
        ' a duplicate ID in marrRoomType would make ListDictionary.Add throw.
        For Each marRoomType In marrRoomType
            lDict.Add(marRoomType.ID, Trim(marRoomType.Description))
        Next
        grdILRT.Cols(2).DataMap = lDict
        grdILRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        Me.Close()

    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave

        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")

    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter

        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")

    End Sub

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click

        Dim iAvailStatusCode As Integer
        Dim bCmdSent As Boolean
        Dim drv As DataRowView
        Dim sVMCommand As String
        Dim dtToday As Date
        Dim sPSTATUS As String
        Dim iCurrNights As Integer
        Dim lDate As Date
        Dim iNRoomTypeID As Integer
        Dim iDays As Integer
        Dim iDisCodeID As Integer

        Cursor.Current = Cursors.WaitCursor

        ' Round-tripping through the short date string drops the time, so dtToday compares cleanly
        ' with the stripped start and end dates.
        dtToday = CDate(Utility.AccountingTimeStamp.ToShortDateString)
        ' A SelectedValue of -1 means no plan code. That case uses -1 as the discount code ID and
        ' sends "RACK" as the plan code in the device commands.
        If cboPlanCode.SelectedValue <> -1 Then
            iDisCodeID = RateTiger.GetDiscountCodeIDByPlanCodeID(CInt(cboPlanCode.SelectedValue))
        Else
            iDisCodeID = -1
        End If

        ' If either textbox does not hold a date, nothing is sent or stored, but the form still
        ' closes.
        If IsDate(Trim(txtDtFrom.Text)) Then
            m_StartDate = CDate(Trim(txtDtFrom.Text))
            If dtToday > m_StartDate Then m_StartDate = dtToday
            If IsDate(Trim(txtDtTo.Text)) Then
                m_EndDate = CDate(Trim(txtDtTo.Text))
                ' A start before today is moved to today, and an end before the start is moved up
                ' to it. For example, start 3 days ago and end yesterday both become today, giving
                ' a one-day range.
                If m_StartDate > m_EndDate Then m_EndDate = m_StartDate
                ' Option Compare Text makes this comparison case-insensitive anyway. Any status
                ' other than OPEN is stored as code 3.
                If Trim(UCase(cboStatus.Text)) = m_sMsg_4_UC_OPEN Then
                    iAvailStatusCode = 0 'OPEN
                Else
                    iAvailStatusCode = 3 'CLOSE
                End If
                ' When the license flag is set and the device check with 15000 fails, a message is
                ' shown and no row is updated; the form then closes.
                If Globals.LicenseKey.CRBelroVan = True AndAlso Not Globals.DeviceServer.isDevActive("CRV", 15000) Then
                    MsgBox(m_sMsg_54_Could_not_Connect_to_RateTiger_Device_, , m_sMsg_14_Update_Failed)
                Else
                    ' The filter shows only rows ticked in the grid, through grdTCRT_AfterEdit.
                    ' The sort is cleared so the view walks rows in table order.
                    m_dv.RowStateFilter = DataViewRowState.CurrentRows
                    m_dv.RowFilter = "Selected <> 0"
                    m_dv.Sort = ""
                    For Each drv In m_dv
                        lDate = m_StartDate
                        ' Counts days inclusively: a range from the 10th to the 12th gives |−2| +
                        ' 1 = 3.
                        iDays = CInt(Math.Abs(DateDiff(DateInterval.Day, m_EndDate, m_StartDate)) + 1)
                        If cboPlanCode.SelectedValue = -1 Then
                            ' One command covers the whole range for this room type. The plan code
                            ' is sent as "RACK" when none is chosen, and the status text is sent
                            ' upper-cased.
                            sPSTATUS = _
                                RateTiger.VM_PSTATUS_1Up( _
                                    m_StartDate, _
                                    m_EndDate, _
                                    CInt(drv.Item("VM_RT_RoomTypeID")), _
                                    "RACK", _
                                    Trim(UCase(cboStatus.Text)), _
                                    iDays)
                        Else
                            sPSTATUS = _
                                RateTiger.VM_PSTATUS_1Up( _
                                    m_StartDate, _
                                    m_EndDate, _
                                    CInt(drv.Item("VM_RT_RoomTypeID")), _
                                    Trim(cboPlanCode.Text), _
                                    Trim(UCase(cboStatus.Text)), _
                                    iDays)
                        End If
                        If sPSTATUS <> "" Then _
                            Call Globals.DeviceServer.sbSendVM(enFNCodesToVM.InboundInventory, sPSTATUS)

                        ' After the range command, each date is stored on its own. Storage uses
                        ' VM_RoomTypeID, while the device commands and status lookups use
                        ' VM_RT_RoomTypeID.
                        While lDate <= m_EndDate
                            Call RateTiger.UpdateVMAvailStatus(lDate, _
                                                               CInt(drv.Item("VM_RoomTypeID")), _
                                                               iDisCodeID, _
                                                               iAvailStatusCode)
                            If iAvailStatusCode <= 0 Then 'We opening a room Check for Closing records that will impact this record.
                                iCurrNights = 1
                                ' When opening, the status stored for this date is read back.
                                ' iNRoomTypeID holds a status code (0 to 5), not a room type.
                                iNRoomTypeID = RateTiger.GetAvailStatusByDate( _
                                    lDate, _
                                    CInt(drv.Item("VM_RT_RoomTypeID")), _
                                    iDisCodeID)
                                ' Only SOFT_CLOSE (1), MLOS (4) and CTA (5) lead to a one-day
                                ' command after the range OPEN. OPEN and both CLOSE codes send
                                ' nothing, and a code outside 0 to 5 leaves bCmdSent False, so
                                ' nothing is sent.
                                Select Case iNRoomTypeID
                                    Case 0 ' OPEN
                                        sPSTATUS = "OPEN"
                                        bCmdSent = False
                                    Case 1 ' SOFT_CLOSE
                                        sPSTATUS = "SOFT_CLOSE"
                                        ' The night count sent with a SOFT_CLOSE comes from
                                        ' GetNumNightsSoftClose, and MLOS uses GetNumNightsClose,
                                        ' while CTA always sends 1.
                                        iCurrNights = _
                                            RateTiger.GetNumNightsSoftClose( _
                                                lDate, _
                                                CInt(drv.Item("VM_RT_RoomTypeID")), _
                                                iDisCodeID, _
                                                False)
                                        bCmdSent = True
                                    Case 2 ' CLOSE
                                        sPSTATUS = "CLOSE"
                                        iCurrNights = _
                                            RateTiger.GetNumNightsClose( _
                                                lDate, _
                                                CInt(drv.Item("VM_RT_RoomTypeID")), _
                                                iDisCodeID)
                                        bCmdSent = False
                                    Case 3 ' CLOSE
                                        sPSTATUS = "CLOSE"
                                        bCmdSent = False
                                    Case 4 ' MLOS
                                        sPSTATUS = "MLOS"
                                        iCurrNights = _
                                            RateTiger.GetNumNightsClose( _
                                                lDate, _
                                                CInt(drv.Item("VM_RT_RoomTypeID")), _
                                                iDisCodeID)
                                        bCmdSent = True
                                    Case 5 ' CTA
                                        sPSTATUS = "CTA"
                                        iCurrNights = 1
                                        bCmdSent = True
                                End Select
                                If bCmdSent = True Then
                                    ' The command covers this date alone, with the same plan-code
                                    ' choice as the range command. For example, opening the 10th
                                    ' to the 12th when the 11th holds a CTA sends the 3-day OPEN
                                    ' first and then a CTA for the 11th with 1 night.
                                    sVMCommand = _
                                        RateTiger.VM_PSTATUS_1Up( _
                                            lDate, _
                                            lDate, _
                                            CInt(drv.Item("VM_RT_RoomTypeID")), _
                                            If(cboPlanCode.SelectedValue = -1, "RACK", Trim(cboPlanCode.Text)), _
                                            sPSTATUS, _
                                            iCurrNights)
                                    If sVMCommand <> "" Then _
                                        Call Globals.DeviceServer.sbSendVM(enFNCodesToVM.InboundInventory, sVMCommand)
                                Else
                                    sVMCommand = ""
                                End If
                                ' The command, flag and status are reset so the next date starts
                                ' clean whichever case matched.
                                sVMCommand = ""
                                bCmdSent = False
                                iNRoomTypeID = 0 'Reset for more records.
                            End If
                            lDate = lDate.AddDays(1)
                        End While
                    Next
                End If
            End If
        End If

        Cursor.Current = Cursors.Arrow
        ' The form closes on every path through OK, whether or not anything was sent.
        Me.Close()

    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave

        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")

    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter

        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")

    End Sub

    Private Sub pbEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbEnd.Click

        ' Y = 96 marks the calendar as editing the end date for Cal1_DateChanged.
        Cal1.Top = 96
        Cal1.Left = 88
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled
        If Cal1.Visible = True Then
            Cal1.BringToFront()
            ' The end-date calendar opens on the current end date, else the start date, else the
            ' accounting timestamp.
            If IsDate(Trim(txtDtTo.Text)) Then
                Cal1.SetDate(CDate(Trim(txtDtTo.Text)))
            ElseIf IsDate(Trim(txtDtFrom.Text)) Then
                Cal1.SetDate(CDate(Trim(txtDtFrom.Text)))
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp())
            End If
            Cal1.BringToFront()
        End If

    End Sub

    Private Sub grdTCRT_AfterEdit( _
        ByVal sender As Object, _
        ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILRT.AfterEdit

        Dim drv As DataRowView

        ' Only Apply-column edits are copied back. The grid can be sorted, so the row is matched
        ' to the table by the hidden ID in column 0 rather than by position.
        If e.Col = 1 Then
            ' This changes m_dv's filter, which pbOK_Click overwrites with its own before reading
            ' the view.
            m_dv.RowStateFilter = DataViewRowState.CurrentRows
            m_dv.RowFilter = "VM_RT_RoomTypeID=" & grdILRT(e.Row, 0)
            For Each drv In m_dv
                drv.BeginEdit()
                drv.Item("Selected") = CBool(grdILRT(e.Row, 1))
                drv.EndEdit()
            Next
        End If

    End Sub

    Private Sub cboPlanCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cboPlanCode.SelectionChangeCommitted

        ' Changing the plan code rebuilds the grid, which clears all Apply ticks.
        SetupGrid()

    End Sub

    Private Sub txtDtFrom_KeyPress( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtFrom.KeyPress, txtDtTo.KeyPress

        ' Marking every key press handled blocks typing in both date boxes, so dates come only
        ' from the calendar.
        e.Handled = True

    End Sub

End Class
