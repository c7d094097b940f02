' Lets the user choose a date range, a status and a plan code, tick room types in a grid, and on
' OK push availability status for each ticked room type and day through the Pegasus helper. Load
' clamps the dates, fills the combos and calls SetupGrid, which rebuilds the grid from
' Pegasus.RoomTypeSelectGrid into m_dtRT. Ticks in grid column 1 are copied by AfterEdit into
' m_dtRT's Selected column through m_dv, and pbOK_Click reads them back by filtering m_dv. Both
' date buttons share the calendar Cal1, and its Top position tells DateSelected which box to fill.
' Changing a date or the plan code calls SetupGrid again, which reloads the table and clears every
' tick.
Option Compare Text

#Region "Imports"

Imports BelroVan.Business
Imports C1.Win.C1FlexGrid

#End Region

Public Class frm_PG_AvailStatus

#Region "Declarations"

    ''' <summary>
    ''' Grid header captions and message-box texts; m_sMsg_4_UC_OPEN is compared with the status
    ''' combo text in pbOK_Click to choose status 0 or 3.
    ''' </summary>
    Public m_sMsg_5_UC_APPLY As String = "APPLY"
    Public m_sMsg_5_UC_VM_RT As String = "VM RT"
    Public m_sMsg_5_UC_TC_RT As String = "TC RT"

    Public m_sMsg_7_UC_AMENITY As String = "AMENITY"

    Public m_sMsg_4_UC_OPEN As String = "OPEN"

    Public m_sMsg_52_Could_not_Connect_to_Pegasus_Device_Up As String = "Could not Connect to Pegasus Device, Update Aborted!"
    Public m_sMsg_14_Update_Failed As String = "Update Failed!"

    Private m_bLoading As Boolean
    ''' <summary>
    ''' Rows from Pegasus.RoomTypeSelectGrid; replaced on every SetupGrid call, so its Selected
    ''' values only live until the next rebuild.
    ''' </summary>
    Dim m_dtRT As New DataTable
    ''' <summary>
    ''' Plan code list bound to cboPlanCode, filtered to plan codes with UpdateCRSStatus=1.
    ''' </summary>
    Dim marrPlanCode As ArrayList
    ''' <summary>
    ''' Room type id/description pairs used as the display map for grid column 2.
    ''' </summary>
    Dim marrRoomType As ArrayList
    Dim m_StartDate As Date
    Dim m_EndDate As Date
    ''' <summary>
    ''' View over m_dtRT whose RowFilter is reassigned by AfterEdit and pbOK_Click, so each user
    ''' must set its own filter before reading it.
    ''' </summary>
    Dim m_dv As DataView

    Enum eCmdType
        PCLOSE = 0
        POPEN = 1
        POVERALL = 2
        PSPECIFIC = 3
        PGUARANTEE = 4
        PRATE = 5
        PSTATUS = 6
    End Enum

    Private m_aCmdList As New ArrayList

    ' Used to start the frm at a given Discount Code
    Private m_StartPlanCodeID As Integer

    Sub New()
        InitializeComponent()
    End Sub
#End Region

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
            StartDate = m_StartDate
        End Get
        Set(ByVal Value As Date)
            ' Only the day part is kept, so Load compares these dates with the accounting date by
            ' day alone.
            m_StartDate = Value.Date
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            EndDate = m_EndDate
        End Get
        Set(ByVal Value As Date)
            m_EndDate = Value.Date
        End Set
    End Property

    ''' <summary>
    ''' Shows or hides the shared calendar at Top 56; Cal1_DateChanged reads that position to write
    ''' the start date. The calendar opens on the typed start date, or on the accounting timestamp
    ''' if the box holds no valid date.
    ''' </summary>
    Private Sub pbStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbStart.Click
        Cal1.Top = 56
        Cal1.Left = 88

        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled
        If Cal1.Visible Then
            Cal1.BringToFront()

            If IsDate(Trim(txtDtFrom.Text)) Then
                Cal1.SetDate(CDate(Trim(txtDtFrom.Text)))
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp())
            End If
            Cal1.BringToFront()
        End If
    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        ' The calendar position picks the target: 56 fills the start date from e.Start, 96 fills
        ' the end date from e.End; any other position changes nothing but still hides the
        ' calendar.
        Select Case Cal1.Location.Y
            Case 56
                txtDtFrom.Text = e.Start.ToShortDateString()
                ' The short date text is converted back to a Date by implicit conversion.
                m_StartDate = txtDtFrom.Text
            Case 96
                txtDtTo.Text = e.End.ToShortDateString()
                m_EndDate = txtDtTo.Text
        End Select

        Cal1.Visible = False
        Cal1.Enabled = False
        Cal1.SendToBack()
        ' Rebuilding the grid reloads m_dtRT, so any ticked rows are cleared after a date change.
        SetupGrid()
    End Sub

    Private Sub frm_PG_AvailStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dtNow As Date

        Globals.Translate.TranslateForm(Me)

        m_bLoading = True

        dtNow = Utility.AccountingTimeStamp.Date

        ' An unset start date (Date.MinValue) or a past one is moved to the accounting date.
        If m_StartDate < dtNow Then m_StartDate = dtNow

        ' A past or unset end date becomes start + 13 days, giving a 14-day window; e.g. a start
        ' date of the 20th gives an end date of the 3rd of the following two-week span (20 + 13).
        ' A future end date is kept even if it falls before the start date.
        If m_EndDate < dtNow Then
            m_EndDate = m_StartDate.AddDays(13)
        End If
        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString

        SetupComboBox()

        cboStatus.SelectedIndex = 0
        ' Preselects the plan code given through StartingPlanCodeID before the first grid build.
        cboPlanCode.SelectedValue = m_StartPlanCodeID

        SetupGrid()

        m_bLoading = False
    End Sub

    Private Sub SetupComboBox()
        'Room Type ComboBox
        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        ' Blank entry with id 0, so a room type id of 0 shows as empty text in column 2.
        marrRoomType.Insert(0, New ComboArray("", 0))

        marrPlanCode = Utility.BuildComboArray("PG_PlanCode", "PlanCode", "PG_PlanCodeID", "", "", "UpdateCRSStatus=1", "PlanCode", True)
        cboPlanCode.DataSource = marrPlanCode
        cboPlanCode.DisplayMember = "Description"
        cboPlanCode.ValueMember = "ID"
        AddHandler cboPlanCode.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    ''' <summary>
    ''' Rebuilds the grid: hidden column 0 holds PG_RoomTypeID as the key AfterEdit uses, column 1
    ''' is the tick box, column 2 is VM_RoomTypeID shown through the room type map, and columns 3
    ''' and 4 show the room type and qualifier.
    ''' </summary>
    Private Sub SetupGrid()
        Dim ListDic As New System.Collections.Specialized.ListDictionary

        grdGRRT.Clear()
        grdGRRT.Rows.Count = 1

        m_dtRT = Pegasus.RoomTypeSelectGrid()
        m_dv = New DataView(m_dtRT)
        grdGRRT.Cols.Count = 5

        grdGRRT.Rows.Count = m_dtRT.Rows.Count + 1
        grdGRRT.Cols(0).AllowEditing = False
        grdGRRT.Cols(0).Visible = False
        grdGRRT.Cols(1).AllowEditing = True
        grdGRRT.Cols(1).Visible = True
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

        grdGRRT.Cols(1).Width = 80
        grdGRRT.Cols(2).Width = 80
        grdGRRT.Cols(3).Width = 90
        grdGRRT.Cols(4).Width = 90

        grdGRRT(0, 1) = m_sMsg_5_UC_APPLY
        grdGRRT(0, 2) = m_sMsg_5_UC_VM_RT
        grdGRRT(0, 3) = m_sMsg_5_UC_TC_RT
        grdGRRT(0, 4) = m_sMsg_7_UC_AMENITY

        modUtilities.PaintGrid(grdGRRT, 0, 1, 0, grdGRRT.Cols.Count - 1, -1, -1, -1, -1)

        grdGRRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdGRRT.ShowSortPosition = ShowSortPositionEnum.Both

        Dim iRowCount As Integer = 0

        grdGRRT.Cols(0).DataType = GetType(System.Int32)
        grdGRRT.Cols(1).DataType = GetType(Boolean)
        grdGRRT.Cols(2).DataType = GetType(Int32)
        grdGRRT.Cols(3).DataType = GetType(String)
        grdGRRT.Cols(4).DataType = GetType(String)

        For iRowCount = 0 To m_dtRT.Rows.Count - 1
            ' Only rows 1 to Rows.Count are filled; the added rows beyond them are the ones
            ' removed afterwards.
            grdGRRT.Rows.Add()
            grdGRRT(iRowCount + 1, 0) = CInt(m_dtRT.Rows(iRowCount)("PG_RoomTypeID"))
            grdGRRT(iRowCount + 1, 1) = False
            grdGRRT(iRowCount + 1, 2) = CInt(m_dtRT.Rows(iRowCount)("VM_RoomTypeID"))
            grdGRRT(iRowCount + 1, 3) = CStr(m_dtRT.Rows(iRowCount)("PG_RoomType"))
            ' Issue with a null value for the RoomQualifier in the database.  Should be fixed in import
            grdGRRT(iRowCount + 1, 4) = CStr(m_dtRT.Rows(iRowCount)("RoomQualifier"))
        Next

        ' After the loop iRowCount equals the data row count, so this leaves one header row plus
        ' one row per record; an empty table leaves only the header.
        grdGRRT.Rows.Count = iRowCount + 1

        ' ListDictionary.Add throws on a repeated key, so each room type id in marrRoomType must
        ' be distinct.
        For Each oComboArray As ComboArray In marrRoomType
            ListDic.Add(oComboArray.ID, Trim(oComboArray.Description))
        Next
        grdGRRT.Cols(2).DataMap = ListDic

        grdGRRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdGRRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter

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

    ''' <summary>
    ''' Sends the chosen status for every ticked room type over the date range, then stores it per
    ''' day and, when opening, resends any per-day rule. The form closes afterwards whether or not
    ''' anything was sent.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Dim dtAccountingDate As Date
        Dim iDiscId As Integer
        Dim iStatusId As Integer
        Dim iAvailStatusId As Integer
        Dim sRes As String = ""
        Dim bExRule As Boolean
        Dim oDataView As System.Data.DataRowView
        Dim dtCurDate As Date
        Dim sStatus As String = ""
        Dim iNumNights As Integer


        Cursor.Current = Cursors.WaitCursor

        ' Assigning the short date string to a Date drops the time of day.
        dtAccountingDate = Utility.AccountingTimeStamp.ToShortDateString

        ' A SelectedValue of -1 means no plan code: the discount id becomes -1 and the message
        ' uses the text RACK.
        If cboPlanCode.SelectedValue <> -1 Then
            iDiscId = Pegasus.GetDiscountCodeIDByPlanCodeID(Me.cboPlanCode.SelectedValue)
        Else
            iDiscId = -1
        End If

        ' An invalid start or end date skips every update without a message, yet the form still
        ' closes.
        If IsDate(Trim(txtDtFrom.Text)) Then
            m_StartDate = CDate(Trim(txtDtFrom.Text))
            If dtAccountingDate > m_StartDate Then
                m_StartDate = dtAccountingDate
            End If

            If IsDate(Trim(txtDtTo.Text)) Then
                m_EndDate = CDate(Trim(txtDtTo.Text))
                If m_StartDate > m_EndDate Then
                    m_EndDate = m_StartDate
                End If

                ' Any status text other than OPEN counts as status 3; UCase together with Option
                ' Compare Text makes the comparison case-insensitive.
                If Not Trim(UCase(cboStatus.Text)) = m_sMsg_4_UC_OPEN Then
                    'NOT AVAILABLE
                    iStatusId = 3
                Else
                    'AVAILABLE
                    iStatusId = 0
                End If

                ' The device check runs only when the CRPegasus license flag is set; if it fails,
                ' nothing is stored or sent.
                If Globals.LicenseKey.CRPegasus AndAlso Not Globals.DeviceServer.isDevActive("CRP", 15000) Then
                    MsgBox(m_sMsg_52_Could_not_Connect_to_Pegasus_Device_Up, MsgBoxStyle.OkOnly, m_sMsg_14_Update_Failed)
                Else
                    ' AfterEdit left a single-row filter on the view, so the filter is reset to
                    ' all ticked rows here.
                    m_dv.RowStateFilter = DataViewRowState.CurrentRows
                    m_dv.RowFilter = "Selected <> 0"
                    m_dv.Sort = ""

                    For Each oDataView In m_dv

                        dtCurDate = m_StartDate
                        ' Nights count both end days; e.g. from the 10th to the 12th gives 3.
                        iNumNights = CInt(Math.Abs(DateDiff(DateInterval.Day, m_EndDate, m_StartDate))) + 1

                        'VM ROOM TYPE && VM DISCOUNTATATATE...
                        If cboPlanCode.SelectedValue = -1 Then
                            ' One range message per room type covering the whole period, sent
                            ' before the per-day loop.
                            sRes = Pegasus.PG_PSTATUS_1Up(m_StartDate, m_EndDate, CInt(oDataView("VM_RoomTypeID")), "RACK", Trim(UCase(cboStatus.Text)), iNumNights)
                        Else
                            sRes = Pegasus.PG_PSTATUS_1Up(m_StartDate, m_EndDate, CInt(oDataView("VM_RoomTypeID")), Trim(cboPlanCode.Text), Trim(UCase(cboStatus.Text)), iNumNights)
                        End If

                        'Send String To Pegasus
                        If Not sRes = "" Then
                            Globals.DeviceServer.sbSendPG(enFNCodesToPG.OverBook, sRes)
                        End If

                        While dtCurDate <= m_EndDate

                            ' Stores the new status for this day; the per-day status read below
                            ' depends on this having run first.
                            Pegasus.UpdatePGAvailStatus(dtCurDate, CInt(oDataView("VM_RoomTypeID")), iDiscId, iStatusId)

                            'Z STATUS
                            'REMINDER: If this code is updated then UpdatePGAvailStatus must be CALLED BEFORE this code

                            If iStatusId <= 0 Then

                                'NUMBER OF NIGHTS NEEDED
                                iNumNights = 1

                                ' Rereads the stored status for this day, which may be a rule
                                ' other than plain open.
                                iAvailStatusId = Pegasus.GetAvailStatusByDate(dtCurDate, CInt(oDataView("VM_RoomTypeID")), iDiscId)
                                ' Only codes 1, 4 and 5 set bExRule and resend a single-day
                                ' message; codes 0, 2 and 3 send nothing, so the nights looked up
                                ' for code 2 go unused. Any other code keeps bExRule False from
                                ' the reset below and sends nothing.
                                Select Case iAvailStatusId
                                    Case 0
                                        sStatus = "OPEN"
                                        bExRule = False
                                    Case 1

                                        sStatus = "SOFT_CLOSE"
                                        iNumNights = Pegasus.GetNumNightsSoftClose(dtCurDate, CInt(oDataView("VM_RoomTypeID")), iDiscId)
                                        bExRule = True
                                    Case 2
                                        sStatus = "CLOSE"
                                        iNumNights = Pegasus.GetNumNightsClose(dtCurDate, CInt(oDataView("VM_RoomTypeID")), iDiscId)
                                        bExRule = False
                                    Case 3
                                        sStatus = "CLOSE"
                                        bExRule = False
                                    Case 4
                                        sStatus = "MLOS"
                                        iNumNights = Pegasus.GetNumNightsClose(dtCurDate, CInt(oDataView("VM_RoomTypeID")), iDiscId)
                                        bExRule = True
                                    Case 5
                                        sStatus = "CTA"
                                        iNumNights = 1
                                        bExRule = True
                                End Select
                                If bExRule Then
                                    ' Single-day message for dtCurDate with the status and night
                                    ' count chosen above.
                                    sRes = Pegasus.PG_PSTATUS_1Up(dtCurDate, dtCurDate, CInt(oDataView("VM_RoomTypeID")), If(cboPlanCode.SelectedValue = -1, "RACK", Trim(cboPlanCode.Text)), sStatus, iNumNights)

                                    'Send String To Pegasus
                                    If Not sRes = "" Then
                                        Globals.DeviceServer.sbSendPG(enFNCodesToPG.OverBook, sRes)
                                    End If
                                Else
                                    sRes = ""
                                End If

                                ' Resets the per-day values so the next day starts from a clean
                                ' state.
                                sRes = ""
                                bExRule = False
                                iAvailStatusId = 0
                            End If

                            ' Advances one day until the end date is passed.
                            dtCurDate = dtCurDate.AddDays(1)
                        End While
                    Next
                End If
            End If
        End If

        Cursor.Current = Cursors.Arrow

        ' Closes in every case, including after a failed device check or invalid dates.
        Me.Close()

    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    ''' <summary>
    ''' Shows or hides the shared calendar at Top 96, which Cal1_DateChanged maps to the end date;
    ''' it opens on the end date, else the start date, else the accounting timestamp.
    ''' </summary>
    Private Sub pbEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbEnd.Click
        Cal1.Top = 96
        Cal1.Left = 88

        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled
        If Cal1.Visible Then
            Cal1.BringToFront()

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

    ''' <summary>
    ''' Copies a tick in column 1 into the Selected column of the matching m_dtRT row, found through
    ''' the hidden PG_RoomTypeID in column 0, so pbOK_Click can filter on it.
    ''' </summary>
    Private Sub grdTCRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdGRRT.AfterEdit
        If e.Col = 1 Then
            m_dv.RowStateFilter = DataViewRowState.CurrentRows
            m_dv.RowFilter = "PG_RoomTypeID=" & grdGRRT(e.Row, 0)
            For Each oRowView As System.Data.DataRowView In m_dv
                oRowView.BeginEdit()
                oRowView("Selected") = CBool(grdGRRT(e.Row, 1))
                oRowView.EndEdit()
            Next
        End If
    End Sub

    Private Sub cboPlanCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPlanCode.SelectionChangeCommitted
        ' Rebuilding reloads the room types and clears all ticks.
        SetupGrid()
    End Sub

    Private Sub txtDtFrom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtFrom.KeyPress, txtDtTo.KeyPress
        ' Every key press is discarded, so the date boxes can only be filled through the calendar.
        e.Handled = True 'MM-941
    End Sub
End Class
