' Sets availability statuses (open, soft, hard close, MLOS, CTA) for chosen two-way room types and
' rate levels over a date range and chosen weekdays. On load the form builds two check-box grids,
' each backed by a DataTable with a Selected column. The grids' AfterEdit handlers copy each tick
' into that column. pbOK_Click filters both DataViews to selected rows and checks the pairs. It
' then clears any MLOS runs, writes the new status day by day, and sends one message per run of
' consecutive processed days. Option Compare Text makes the status text comparisons in pbOK_Click
' case-insensitive.
Option Compare Text

Imports System.Drawing.Color
Imports System.Collections.Specialized
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Public Class frmTWAvailStatusRL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid headings, combo items and messages. pbOK_Click compares cboStatus.Text against
    ''' m_sMsg_OPEN through m_sMsg_CTA, so items and Select Case cases must keep the same text.
    ''' </summary>
    Public m_sMsg_Apply As String = "Apply"
    Public m_sMsg_Rate_Level As String = "Rate Level"
    Public m_sMsg_VM_RT As String = "VM RT"
    Public m_sMsg_BW_RT As String = "BW RT"
    Public m_sMsg_AMENITY As String = "AMENITY"
    Public m_sMsg_Could_not_Connect_to_Two_Way_Device_Updat As String = "Could not Connect to Two Way Device, Update Aborted!"
    Public m_sMsg_Update_Failed As String = "Update Failed!"
    Public m_sMsg_Select_from_Room_Type_and_Rate_Level As String = "Select from Room Type and Rate Level"
    ''' <summary>
    ''' Shown when a rate level with RateLevelID above 1 is paired with a room type whose
    ''' VM_RoomTypeID is above 0.
    ''' </summary>
    Public m_sMsg_RateLevel_BH_can_be_applied_for_Overall_r As String = "RateLevel B-H can be applied for Overall room type only."
    Public m_sMsg_OPEN As String = "OPEN"
    Public m_sMsg_SOFT As String = "SOFT"
    Public m_sMsg_CLOSE As String = "CLOSE"
    Public m_sMsg_HARD As String = "HARD CLOSE"
    Public m_sMsg_MLOS As String = "MLOS"
    Public m_sMsg_CTA As String = "CTA"
    Public m_sMsg_OVERALL As String = "OVERALL"

    Private m_bLoading As Boolean
    ''' <summary>
    ''' Rows of this table hold TW_RoomTypeID, VM_RoomTypeID and a Selected flag. m_dv views it and
    ''' grdTWRT mirrors it.
    ''' </summary>
    Private m_dtRT As New DataTable
    ''' <summary>
    ''' Filled in SetupGrid from the active RateLevel rows, with Selected starting as false. m_dvRL
    ''' views it and grdRateLevel mirrors it.
    ''' </summary>
    Private m_dtRL As New DataTable

    Private marrRateLevel As ArrayList
    Private marrRoomType As ArrayList
    Private m_StartDate As Date
    Private m_EndDate As Date
    ''' <summary>
    ''' Its RowFilter is changed both by grdTWRT_AfterEdit (one ID) and by pbOK_Click (selected
    ''' rows), so each of them sets it again before use.
    ''' </summary>
    Private m_dv As DataView
    Private m_dvRL As DataView

    Private m_aCmdList As New ArrayList
    Private m_StartRateLevelID As Integer

    Private m_AuditDate As DateTime

    Public Enum eCmdType
        PCLOSE = 0
        POPEN = 1
        POVERALL = 2
        PSPECIFIC = 3
        PGUARANTEE = 4
        PRATE = 5
        PSTATUS = 6
    End Enum

    Public Property StartingRateLevelID() As Integer
        Get
            Return m_StartRateLevelID
        End Get
        Set(ByVal Value As Integer)
            m_StartRateLevelID = Value
        End Set
    End Property

    Public Property StartDate() As DateTime
        Get
            Return m_StartDate
        End Get
        Set(ByVal Value As DateTime)
            ' Only the day part is kept, so the day loops in pbOK_Click step from midnight and can
            ' hit m_EndDate exactly.
            m_StartDate = Value.Date
        End Set
    End Property

    Public Property EndDate() As DateTime
        Get
            Return m_EndDate
        End Get
        Set(ByVal Value As DateTime)
            m_EndDate = Value.Date
        End Set
    End Property

    Private Sub pbStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbStart.Click
        Cal1.Top = 56
        Cal1.Left = 88
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled

        If Cal1.Visible Then
            Cal1.BringToFront()

            If IsDate(Trim(txtDtFrom.Text)) Then
                Cal1.SetDate(CType(Trim(txtDtFrom.Text), DateTime))
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp())
            End If
            Cal1.BringToFront()
        End If
    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        ' The Y position set by pbStart_Click (56) or pbEnd_Click (96) tells which text box
        ' receives the picked date. Moving either button's calendar position needs both places
        ' changed.
        Select Case Cal1.Location.Y
            Case 56
                txtDtFrom.Text = e.Start.ToShortDateString
            Case 96
                txtDtTo.Text = e.End.ToShortDateString
        End Select

        ' A box that does not hold a date keeps the last date. Start is kept no earlier than the
        ' accounting date, and end no earlier than start.
        If IsDate(Trim(txtDtFrom.Text)) Then m_StartDate = CType(Trim(txtDtFrom.Text), DateTime)
        If m_AuditDate > m_StartDate Then m_StartDate = m_AuditDate

        If IsDate(Trim(txtDtTo.Text)) Then m_EndDate = CType(Trim(txtDtTo.Text), DateTime)    'Set the global to the new date changed by the month calendar
        If m_StartDate > m_EndDate Then m_EndDate = m_StartDate

        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString

        Cal1.Visible = False
        Cal1.Enabled = False
        Cal1.SendToBack()
    End Sub

    Private Sub frmTWAvailStatusRL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        m_bLoading = True

        ' The accounting date is the earliest allowed start. The same check runs again here, in
        ' Cal1_DateChanged and in pbOK_Click.
        m_AuditDate = Business.Utility.AccountingTimeStamp().Date

        If m_StartDate < m_AuditDate Then m_StartDate = m_AuditDate
        ' An end date before the accounting date becomes a 14-day window. For example, with the
        ' start clamped to day D, the end is D + 13.
        If m_EndDate < m_AuditDate Then m_EndDate = m_StartDate.AddDays(13)

        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString

        SetupComboBox()
        ' Selecting index 0 raises cboStatus_SelectedIndexChanged, which hides the nights box.
        cboStatus.SelectedIndex = 0     ' default value of Status shall be "OPEN"
        SetupGrid()

        m_bLoading = False
    End Sub

    Private Sub SetupComboBox()
        ' Inserting at 0 twice leaves OVERALL (-1) first and the blank entry (0) second, ahead of
        ' the room types read from RoomTypeConfig.
        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        marrRoomType.Insert(0, New Business.ComboArray("", 0))
        marrRoomType.Insert(0, New ComboArray(m_sMsg_OVERALL, -1))

        marrRateLevel = Utility.BuildComboArray("RateLevel", "CodeTW", "RateLevelID", "", "", "Active = 1 ", "CodeTW", True)
        cboStatus.Items.Clear()
        cboStatus.Items.AddRange(New Object() {m_sMsg_OPEN, m_sMsg_SOFT, m_sMsg_HARD, m_sMsg_MLOS, m_sMsg_CTA})
    End Sub

    Private Sub SetupGrid()
        Dim i As Integer
        Dim oListDictionary As New ListDictionary
        Dim oListDictionary2 As New ListDictionary
        ' CAST(0 AS BIT) gives every rate level a Selected column that starts false. The AfterEdit
        ' handler sets it, and pbOK_Click filters on "Selected <> 0".
        Dim sSQL As String = "Select RateLevelID, CAST(0 AS BIT) AS Selected,CodeTW From RateLevel WHERE Active = 1 Order By CodeTW"

        grdTWRT.Clear()
        grdTWRT.Rows.Count = 1
        m_dtRT = Business.TwoWay.RoomTypeSelectGridRL()

        m_dtRL = Business.Globals.SQLServer.ExecSQLReturnDT(sSQL, "RateLevel")
        m_dv = New DataView(m_dtRT)
        m_dvRL = New DataView(m_dtRL)

        grdRateLevel.Clear()
        grdRateLevel.Rows.Count = 1
        grdRateLevel.Cols.Count = 3

        ' Rows are pre-sized to data rows plus the header and filled at i + 1. The extra rows
        ' appended by Rows.Add are trimmed by the count reset after the loop.
        grdRateLevel.Rows.Count = m_dtRL.Rows.Count + 1

        grdRateLevel.Cols(0).AllowEditing = False
        ' The hidden column 0 holds the ID that grdRateLevel_AfterEdit uses to find the table row.
        ' Because sorting is allowed, grid row numbers do not follow table order.
        grdRateLevel.Cols(0).Visible = False
        grdRateLevel.Cols(1).AllowEditing = True
        grdRateLevel.Cols(1).Visible = True
        grdRateLevel.Cols(2).AllowEditing = False
        grdRateLevel.Cols(2).Visible = True

        grdRateLevel.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdRateLevel.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdRateLevel.Cols(1).TextAlign = TextAlignEnum.CenterCenter
        grdRateLevel.Cols(2).TextAlign = TextAlignEnum.CenterCenter

        grdRateLevel.Cols(1).Width = 70
        grdRateLevel.Cols(2).Width = 100

        grdRateLevel(0, 1) = m_sMsg_Apply
        grdRateLevel(0, 2) = m_sMsg_Rate_Level

        PaintGrid(grdRateLevel, 0, 1, 0, grdRateLevel.Cols.Count - 1, -1, -1, -1, -1)

        grdRateLevel.AllowSorting = AllowSortingEnum.SingleColumn
        grdRateLevel.ShowSortPosition = ShowSortPositionEnum.Header

        grdRateLevel.Cols(0).DataType = GetType(System.Int32)
        ' A Boolean column is displayed as a check box, and the AfterEdit handler reads its state.
        grdRateLevel.Cols(1).DataType = GetType(System.Boolean)
        grdRateLevel.Cols(2).DataType = GetType(System.String)

        For i = 0 To m_dtRL.Rows.Count - 1
            grdRateLevel.Rows.Add()
            grdRateLevel(i + 1, 0) = CType(m_dtRL.Rows(i)("RateLevelID"), Integer)
            grdRateLevel(i + 1, 1) = False
            grdRateLevel(i + 1, 2) = CType(m_dtRL.Rows(i)("CodeTW"), String)
        Next

        ' After the loop, i equals the table row count, so this leaves the header plus one row per
        ' rate level. With an empty table it leaves the header only.
        grdRateLevel.Rows.Count = i + 1

        grdTWRT.Cols.Count = 5
        ' The room type grid uses the same pre-size, fill and trim pattern as the rate level grid.
        grdTWRT.Rows.Count = m_dtRT.Rows.Count + 1

        grdTWRT.Cols(0).AllowEditing = False
        grdTWRT.Cols(0).Visible = False
        grdTWRT.Cols(1).AllowEditing = True
        grdTWRT.Cols(1).Visible = True
        grdTWRT.Cols(2).AllowEditing = False
        grdTWRT.Cols(3).AllowEditing = False
        grdTWRT.Cols(4).AllowEditing = False

        grdTWRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter


        grdTWRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdTWRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdTWRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdTWRT.Cols(4).TextAlign = TextAlignEnum.LeftCenter

        grdTWRT.Cols(1).Width = 60
        grdTWRT.Cols(2).Width = 80
        grdTWRT.Cols(3).Width = 80
        grdTWRT.Cols(4).Width = 90

        grdTWRT(0, 1) = m_sMsg_Apply
        grdTWRT(0, 2) = m_sMsg_VM_RT
        grdTWRT(0, 3) = m_sMsg_BW_RT
        grdTWRT(0, 4) = m_sMsg_AMENITY

        PaintGrid(grdTWRT, 0, 1, 0, grdTWRT.Cols.Count - 1, -1, -1, -1, -1)

        grdTWRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdTWRT.ShowSortPosition = ShowSortPositionEnum.Header

        ' This reset has no effect, because the following For loop assigns i again.
        i = 0

        grdTWRT.Cols(0).DataType = GetType(System.Int32)
        grdTWRT.Cols(1).DataType = GetType(System.Boolean)
        grdTWRT.Cols(2).DataType = GetType(System.Int32)
        grdTWRT.Cols(3).DataType = GetType(System.String)
        grdTWRT.Cols(4).DataType = GetType(System.String)

        For i = 0 To m_dtRT.Rows.Count - 1
            grdTWRT.Rows.Add()
            grdTWRT(i + 1, 0) = CType(m_dtRT.Rows(i)("TW_RoomTypeID"), Integer)
            grdTWRT(i + 1, 1) = False
            grdTWRT(i + 1, 2) = CType(m_dtRT.Rows(i)("VM_RoomTypeID"), Integer)
            grdTWRT(i + 1, 3) = CType(m_dtRT.Rows(i)("TW_RoomType"), String)
            grdTWRT(i + 1, 4) = CType(m_dtRT.Rows(i)("RoomQualifier"), String)
        Next
        grdTWRT.Rows.Count = i + 1

        For Each oComboArray As Business.ComboArray In marrRoomType
            ' Keys must be distinct, since ListDictionary.Add throws on a repeated key. The map
            ' covers -1 (OVERALL), 0 (blank) and each room type ID.
            oListDictionary.Add(oComboArray.ID, Trim(oComboArray.Description))
        Next
        ' The DataMap shows column 2's VM_RoomTypeID as the room type name, so -1 displays as
        ' OVERALL.
        grdTWRT.Cols(2).DataMap = oListDictionary
        grdTWRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdTWRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Dim iStatusCode As Integer
        Dim sParameters As String = ""
        Dim sPstatusCmd As String
        ' Statuses other than SOFT and MLOS pass 1 night to the update and to the third-party
        ' call.
        Dim iReqNights As Integer = 1

        Cursor.Current = Cursors.WaitCursor

        ' The accounting date is read again here, so a start date chosen earlier is still clamped
        ' at the moment of applying.
        m_AuditDate = Utility.AccountingTimeStamp().Date

        ' If the start or end box does not hold a date, nothing is sent and the form stays open.
        If IsDate(Trim(txtDtFrom.Text)) Then

            m_StartDate = CType(Trim(txtDtFrom.Text), DateTime)
            If m_AuditDate > m_StartDate Then m_StartDate = m_AuditDate

            If IsDate(Trim(txtDtTo.Text)) Then

                m_EndDate = CType(Trim(txtDtTo.Text), DateTime)
                If m_StartDate > m_EndDate Then m_EndDate = m_StartDate

                ' Text maps to status codes: OPEN 0, SOFT 1, CLOSE and HARD CLOSE 3, MLOS 4, CTA
                ' 5. Only SOFT and MLOS read the nights box, and non-numeric text gives 0.
                Select Case Trim(UCase(cboStatus.Text))
                    Case m_sMsg_OPEN
                        iStatusCode = 0
                    Case m_sMsg_SOFT
                        iStatusCode = 1
                        If IsNumeric(txtNumNights.Text) Then iReqNights = CInt(txtNumNights.Text) Else iReqNights = 0
                    Case m_sMsg_CLOSE
                        iStatusCode = 3
                    Case m_sMsg_HARD
                        iStatusCode = 3
                    Case m_sMsg_MLOS
                        iStatusCode = 4
                        If IsNumeric(txtNumNights.Text) Then iReqNights = CInt(txtNumNights.Text) Else iReqNights = 0
                    Case m_sMsg_CTA
                        iStatusCode = 5
                End Select

                If Trim(UCase(cboStatus.Text)) = m_sMsg_SOFT OrElse Trim(UCase(cboStatus.Text)) = m_sMsg_MLOS Then
                    ' Night counts outside 2..99, including the 0 from non-numeric text, reset the
                    ' box to 2 and return without any update.
                    If iReqNights < 2 OrElse iReqNights > 99 Then
                        txtNumNights.Text = "2"
                        txtNumNights.Focus()
                        Return
                    End If
                End If

                ' When the license flag is set and the CR2 device check fails, only the message is
                ' shown. The code then falls to the cursor reset and Close, so the form closes
                ' without an update.
                If Globals.LicenseKey.CRZalriTro2 AndAlso Globals.DeviceServer.isDevActive("CR2", 15000) = False Then
                    MsgBox(m_sMsg_Could_not_Connect_to_Two_Way_Device_Updat, MsgBoxStyle.OkOnly, m_sMsg_Update_Failed)
                Else
                    ' RowStateFilter and RowFilter are set again here, because the AfterEdit
                    ' handlers may have left each view filtered on a single ID.
                    m_dvRL.RowStateFilter = DataViewRowState.CurrentRows
                    m_dvRL.RowFilter = "Selected <> 0"
                    m_dvRL.Sort = ""

                    m_dv.RowStateFilter = DataViewRowState.CurrentRows
                    m_dv.RowFilter = "Selected <> 0"
                    m_dv.Sort = ""

                    ' At least one room type and at least one rate level must be ticked.
                    If m_dv.Count = 0 OrElse m_dvRL.Count = 0 Then
                        MsgBox(m_sMsg_Select_from_Room_Type_and_Rate_Level)
                        Exit Sub
                    End If

                    ' Every pair is checked before anything is written. One rejected pair stops
                    ' the whole apply, so no partial update is sent.
                    For Each iRateLevel As DataRowView In m_dvRL
                        For Each drv As DataRowView In m_dv
                            If iRateLevel.Item("RateLevelID") > 1 AndAlso CInt(drv("VM_RoomTypeID")) > 0 Then
                                MsgBox(m_sMsg_RateLevel_BH_can_be_applied_for_Overall_r, vbInformation)
                                Exit Sub
                            End If
                        Next drv
                    Next iRateLevel

                    ' When the new status is not MLOS, runs of MLOS days are switched off first.
                    ' The status is read for each day of the range, and only days that are MLOS
                    ' join a run.
                    If iStatusCode <> 4 Then                ' Turn OFF the MLOS Nights for the MLOS date range (2 Aug 2019)
                        For Each iRateLevel As DataRowView In m_dvRL
                            For Each drv As DataRowView In m_dv
                                Dim dtDateBegin As DateTime = m_StartDate
                                Dim dtDateStart As DateTime = Globals.VM_Date.gdatDefaultDate
                                Dim dtDateEnd As DateTime = Globals.VM_Date.gdatDefaultDate
                                Dim bDateStart As Boolean = True
                                Dim nStatusCode As Integer

                                While dtDateBegin <= m_EndDate  'Turnoff the Start and End date range
                                    nStatusCode = TwoWay.GetAvailStatusByDateRL(dtDateBegin, CInt(drv.Item("VM_RoomTypeID")), CInt(iRateLevel.Item("RateLevelID")))
                                    ' A day joins a run only if its weekday box is ticked and its
                                    ' current status is 4. An unticked weekday or a non-MLOS day
                                    ' ends the run.
                                    If IsValidDate(CStr(CInt(dtDateBegin.DayOfWeek))) AndAlso nStatusCode = 4 Then
                                        If bDateStart Then
                                            dtDateStart = dtDateBegin
                                            bDateStart = False
                                        End If
                                        dtDateEnd = dtDateBegin
                                    End If

                                    If Not dtDateStart = Globals.VM_Date.gdatDefaultDate AndAlso Not dtDateEnd = Globals.VM_Date.gdatDefaultDate Then
                                        ' A run is sent when the range ends or the last MLOS day
                                        ' falls behind the current day. Example: over Mon–Thu with
                                        ' Mon and Tue MLOS, Wed not and Thu MLOS, Wed sends
                                        ' Mon–Tue and Thu sends Thu–Thu.
                                        If dtDateBegin = m_EndDate OrElse dtDateEnd < dtDateBegin Then
                                            sPstatusCmd = TwoWay.TW_PSTATUS_1Up(dtDateStart, dtDateEnd, CInt(drv("VM_RoomTypeID")), Trim(CStr(iRateLevel.Item("CodeTW"))), "MLOS", 1, False)
                                            If sPstatusCmd <> "" Then
                                                ' A command is sent only when TW_PSTATUS_1Up returns
                                                ' non-empty text.
                                                Globals.DeviceServer.sbSend(enFNCodesToTW.PSTATUS, sPstatusCmd)
                                            End If
                                            ' Resetting both dates to the default and bStartDate
                                            ' to True lets the next MLOS day start a new run.
                                            dtDateStart = Globals.VM_Date.gdatDefaultDate
                                            dtDateEnd = Globals.VM_Date.gdatDefaultDate
                                            bDateStart = True
                                        End If
                                    End If
                                    dtDateBegin = dtDateBegin.AddDays(1)
                                End While
                            Next
                        Next
                    End If

                    For Each iRateLevel As DataRowView In m_dvRL
                        For Each drv As DataRowView In m_dv
                            Dim dtDateBegin As DateTime = m_StartDate
                            Dim dtDateStart As DateTime = Globals.VM_Date.gdatDefaultDate
                            Dim dtDateEnd As DateTime = Globals.VM_Date.gdatDefaultDate
                            Dim bDateStart As Boolean = True
                            Dim nStatusCode As Integer
                            While dtDateBegin <= m_EndDate  'Turnoff the Start and End date range
                                ' Each ticked weekday in the range is updated on its own. Runs of
                                ' consecutive ticked days are grouped only for the device message.
                                If IsValidDate(CStr(CInt(dtDateBegin.DayOfWeek))) Then
                                    If bDateStart Then
                                        dtDateStart = dtDateBegin
                                        bDateStart = False
                                    End If
                                    ' The status is read before UpdateTWAvailStatusRL overwrites
                                    ' it. This old value is passed last to Call3rdPartyInterfaces
                                    ' alongside the new status.
                                    nStatusCode = TwoWay.GetAvailStatusByDateRL(dtDateBegin, CInt(drv("VM_RoomTypeID")), CInt(iRateLevel.Item("RateLevelID")))
                                    TwoWay.UpdateTWAvailStatusRL(dtDateBegin, CInt(drv("VM_RoomTypeID")), CInt(iRateLevel.Item("RateLevelID")), iStatusCode, iReqNights)
                                    dtDateEnd = dtDateBegin
                                    RevMan.Call3rdPartyInterfaces(dtDateBegin, CInt(drv("VM_RoomTypeID")), CInt(iRateLevel.Item("RateLevelID")), iStatusCode, iReqNights, nStatusCode)
                                End If
                                If Not dtDateStart = Globals.VM_Date.gdatDefaultDate AndAlso Not dtDateEnd = Globals.VM_Date.gdatDefaultDate Then
                                    ' This uses the same run logic as the MLOS loop. Example: over
                                    ' Fri–Mon with only Fri and Mon ticked, Sat sends Fri–Fri and
                                    ' Mon sends Mon–Mon.
                                    If dtDateBegin = m_EndDate OrElse dtDateEnd < dtDateBegin Then
                                        ' Sending messages for ranges only
                                        sParameters = Format(dtDateStart.Date, "MM/dd/yyyy") & "~"
                                        sParameters &= Format(dtDateEnd.Date, "MM/dd/yyyy") & "~"
                                        sParameters &= CStr(drv("VM_RoomTypeID")) & "~"
                                        sParameters &= Trim(CStr(iRateLevel.Item("CodeTW"))) & "~"
                                        Globals.DeviceServer.sbSend(enFNCodesToTW.PCLOSE, sParameters)
                                        dtDateStart = Globals.VM_Date.gdatDefaultDate
                                        dtDateEnd = Globals.VM_Date.gdatDefaultDate
                                        bDateStart = True
                                    End If
                                End If
                                dtDateBegin = dtDateBegin.AddDays(1)    'Increment the date
                            End While
                        Next
                    Next
                End If
                Cursor.Current = Cursors.Arrow
                Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Takes DayOfWeek as numeric text (0 Sunday through 6 Saturday). Returns True only when that
    ''' day's check box is ticked, so with no boxes ticked pbOK_Click updates no day.
    ''' </summary>
    Private Function IsValidDate(ByVal sDayOfWeek As String) As Boolean
        Dim bReturn As Boolean = False

        If ChkSunday.Checked AndAlso CDbl(sDayOfWeek) = 0 Then
            bReturn = True
        ElseIf chkMonday.Checked AndAlso CDbl(sDayOfWeek) = 1 Then
            bReturn = True
        ElseIf ChkTuesday.Checked AndAlso CDbl(sDayOfWeek) = 2 Then
            bReturn = True
        ElseIf ChkWednesday.Checked AndAlso CDbl(sDayOfWeek) = 3 Then
            bReturn = True
        ElseIf ChkThursday.Checked AndAlso CDbl(sDayOfWeek) = 4 Then
            bReturn = True
        ElseIf ChkFriday.Checked AndAlso CDbl(sDayOfWeek) = 5 Then
            bReturn = True
        ElseIf ChkSaturday.Checked AndAlso CDbl(sDayOfWeek) = 6 Then
            bReturn = True
        End If

        Return bReturn
    End Function
    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    Private Sub pbEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbEnd.Click
        ' Top 96 is the value Cal1_DateChanged reads to route the pick into the end box. Clicking
        ' again toggles the calendar off.
        Cal1.Top = 96
        Cal1.Left = 88
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled

        If Cal1.Visible Then
            Cal1.BringToFront()

            ' The calendar opens on the end date, else the start date, else the accounting date.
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

    Private Sub grdTWRT_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles grdTWRT.AfterEdit
        ' Only the Apply column (1) is mirrored into the DataTable. The hidden ID in column 0
        ' finds the row, so a sorted grid still updates the right record.
        If e.Col = 1 Then
            m_dv.RowStateFilter = DataViewRowState.CurrentRows
            m_dv.RowFilter = "TW_RoomTypeID=" & grdTWRT(e.Row, 0)
            For Each drv As DataRowView In m_dv
                drv.BeginEdit()
                ' GetCellCheck gives the check state after the edit. The table keeps a Boolean
                ' that pbOK_Click later filters on.
                drv("Selected") = CBool(grdTWRT.GetCellCheck(e.Row, 1) = CheckEnum.Checked)
                drv.EndEdit()
            Next
        End If
    End Sub

    Private Sub grdRateLevel_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles grdRateLevel.AfterEdit
        If e.Col = 1 Then
            m_dvRL.RowStateFilter = DataViewRowState.CurrentRows
            ' This leaves m_dvRL filtered on one ID; pbOK_Click resets the filter before reading
            ' selections.
            m_dvRL.RowFilter = "RateLevelID=" & grdRateLevel(e.Row, 0)
            For Each drv As DataRowView In m_dvRL
                drv.BeginEdit()
                drv("Selected") = CBool(grdRateLevel.GetCellCheck(e.Row, 1) = CheckEnum.Checked)
                drv.EndEdit()
            Next
        End If
    End Sub

    Private Sub cboStatus_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboStatus.SelectedIndexChanged
        ' Indexes follow the item order in SetupComboBox. Only SOFT (1) and MLOS (3) show the
        ' nights box, which matches the statuses that read it in pbOK_Click.
        Select Case cboStatus.SelectedIndex
            Case 0
                txtNumNights.Visible = False
            Case 1
                txtNumNights.Visible = True
            Case 2
                txtNumNights.Visible = False
            Case 3
                txtNumNights.Visible = True
            Case 4
                txtNumNights.Visible = False
            Case 5
                txtNumNights.Visible = False
            Case Else
        End Select
    End Sub

    Private Sub txtNumNights_LostFocus(sender As Object, e As EventArgs) Handles txtNumNights.LostFocus
        Try
            ' The 2..99 check runs only when the box is visible and holds a number. Text too large
            ' for CInt throws and is caught, which also resets the box to 2.
            If Me.txtNumNights.Visible = True AndAlso IsNumeric(txtNumNights.Text) = True Then
                If CInt(txtNumNights.Text) < 2 OrElse CInt(txtNumNights.Text) > 99 Then
                    txtNumNights.Text = CStr(2)
                    txtNumNights.Focus()
                End If
            End If
        Catch ex As Exception
            txtNumNights.Text = CStr(2)
        End Try
    End Sub
End Class
