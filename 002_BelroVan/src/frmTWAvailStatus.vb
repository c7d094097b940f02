' Lets the user choose a date range, an open or close status, and a set of room types and plan
' codes, then writes that availability to local records and sends it to the two-way device. Load
' clamps the dates to the accounting date, builds the combo arrays and fills two check-box grids
' from TwoWay tables. Each check-box edit writes a Selected flag back into the matching DataTable
' row through its DataView. pbOK_Click filters both views to the selected rows and sends commands
' for every plan code and room type pair. One calendar control serves both date boxes, and its
' vertical position decides which box a picked date goes to.
Option Compare Text
Imports BelroVan.Business

Public Class frmTWAvailStatus

    Dim m_bLoading As Boolean
    ''' <summary>
    ''' Both tables are replaced in SetupGrid by the TwoWay select-grid tables; their Selected
    ''' column is set by the grid AfterEdit handlers and read by pbOK_Click.
    ''' </summary>
    Dim m_dtRT As DataTable = New DataTable
    Dim m_dtPC As DataTable = New DataTable
    Dim marrPlanCode As ArrayList
    Dim marrRoomType As ArrayList
    ''' <summary>
    ''' Stored without a time part; Load and pbOK_Click raise the start to the accounting date and
    ''' the end to the start.
    ''' </summary>
    Dim m_StartDate As Date
    Dim m_EndDate As Date
    ''' <summary>
    ''' The RowFilter on these views is shared state: the AfterEdit handlers narrow it to one ID,
    ''' and pbOK_Click replaces it with the selected-rows filter before reading.
    ''' </summary>
    Dim m_dv As DataView
    Dim m_dvPc As DataView
    Dim m_aCmdList As New ArrayList
    Private m_StartPlanCodeID As Integer
    ''' <summary>
    ''' Accounting date, used as the earliest allowed start date.
    ''' </summary>
    Private m_AuditDate As Date
    ''' <summary>
    ''' Captions and dialog text used by the grid headers and message boxes; as public fields they
    ''' can be reassigned before the form is shown.
    ''' </summary>
    Public m_sMsg_Could_not_Connect_to_Two As String = "Could not Connect to Two Way Device, Update Aborted!"
    Public m_sMsg_Update_Failed As String = "Update Failed!"
    Public m_sMsg_Select_from_Room_Type_and As String = "Select from Room Type and Code Plan"
    Public m_sMsg_APPLY As String = "APPLY"
    Public m_sMsg_VM_RT As String = "VM RT"
    Public m_sMsg_BW_RT As String = "BW RT"
    Public m_sMsg_AMENITY As String = "AMENITY"
    Public m_sMsg_PLAN_CODE As String = "PLAN CODE"
    ''' <summary>
    ''' Label for the first plan-code combo entry, which has ID -1.
    ''' </summary>
    Public m_sMsg_0x0005657b_RACK As String = "RACK"

    Public Enum eCmdType
        PCLOSE
        POPEN
        POVERALL
        PSPECIFIC
        PGUARANTEE
        PRATE
        PSTATUS
    End Enum

    Public Sub New()
        InitializeComponent()
        ' Translation runs after InitializeComponent so the controls it reaches already exist.
        Globals.Translate.TranslateForm(Me)
    End Sub

#Region "Properties"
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
            ' Dropping the time keeps comparisons with m_AuditDate, which also uses .Date, on
            ' whole days.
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
#End Region

    ''' <summary>
    ''' Places the calendar at Y=56, the position Cal1_DateChanged reads as "start date", and
    ''' toggles it, so a second click hides it again.
    ''' </summary>
    Private Sub pbStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbStart.Click
        Cal1.Top = 56
        Cal1.Left = 88
        Cal1.Visible = Not (Cal1.Visible)
        Cal1.Enabled = Not (Cal1.Enabled)
        If Cal1.Visible Then
            Cal1.BringToFront()
            If IsDate(Trim(txtDtFrom.Text)) Then
                ' Opens on the current start text, or on the accounting date when that text is not
                ' a date.
                Cal1.SetDate(CDate(Trim(txtDtFrom.Text)))
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp())
            End If
            Cal1.BringToFront()
        End If
    End Sub
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        ' The calendar's Y position routes the pick: 56 writes e.Start to the start box and 96
        ' writes e.End to the end box. Any other position writes neither box, but the clamping
        ' below still runs.
        Select Case Cal1.Location.Y
            Case 56 : txtDtFrom.Text = e.Start.ToShortDateString
            Case 96 : txtDtTo.Text = e.End.ToShortDateString
        End Select
        If IsDate(Trim(txtDtFrom.Text)) Then
            m_StartDate = CDate(Trim(txtDtFrom.Text))
        End If
        ' Example: with the accounting date on the 10th, picking the 8th gives a start of the
        ' 10th. An end of the 9th is then raised to the 10th by the next check.
        If m_AuditDate > m_StartDate Then
            m_StartDate = m_AuditDate
        End If
        If IsDate(Trim(txtDtTo.Text)) Then
            m_EndDate = CDate(Trim(txtDtTo.Text))
        End If
        If m_StartDate > m_EndDate Then
            m_EndDate = m_StartDate
        End If
        ' Both boxes are rewritten so they show the clamped values, not just the picked date.
        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString
        Cal1.Visible = False
        Cal1.Enabled = False
        Cal1.SendToBack()
    End Sub
    ''' <summary>
    ''' Unset properties hold Date.MinValue, so the start becomes the accounting date. An end before
    ''' the accounting date becomes start plus 13 days, which is a 14-day inclusive range. The end
    ''' is not compared with the start here; pbOK_Click does that.
    ''' </summary>
    Private Sub frmTWAvailStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bLoading = True
        m_AuditDate = Utility.AccountingTimeStamp.Date
        If m_StartDate < m_AuditDate Then
            m_StartDate = m_AuditDate
        End If
        If m_EndDate < m_AuditDate Then
            m_EndDate = m_StartDate.AddDays(13)
        End If
        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString
        SetupComboBox()
        ' pbOK_Click treats index 0 as OPEN (sales mask 0) and every other index as CLOSE (mask
        ' 3), so the form starts on the CLOSE path.
        cboStatus.SelectedIndex = 1
        SetupGrid()
        m_bLoading = False
    End Sub

    Private Sub SetupComboBox()

        ' The blank entry with ID 0 lets a room-type ID of 0 show as empty text in the grid's data
        ' map.
        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        marrRoomType.Insert(0, New ComboArray("", 0))

        'Exclude Plan Codes that have 'Update CRS Status' checkbox unchecked.
        Dim bEnabled As Boolean

        ' Any failure here, such as no row, a null value or a database error, is swallowed and
        ' bEnabled stays False, so only the UpdateCRSStatus filter is used.
        Try
            bEnabled = Globals.SQLServer.ExecSQLReturnDT("Select OB_Enabled From DeviceInterface_CR Where DEVID=14", "NewTable").Rows(0)(0)
        Catch ex As Exception
        End Try
        ' Only with both the license and the enabled flag is the OB plan code added to the list.
        If Globals.LicenseKey.CRBestWestern2 And bEnabled Then
            marrPlanCode = Utility.BuildComboArray("TW_PlanCode", "PlanCode", "TW_PlanCodeID", "", "", "UpdateCRSStatus=1 OR PlanCode='OB'", "PlanCode", True)
        Else
            marrPlanCode = Utility.BuildComboArray("TW_PlanCode", "PlanCode", "TW_PlanCodeID", "", "", "UpdateCRSStatus=1", "PlanCode", True)
        End If
        marrPlanCode.Insert(0, New ComboArray(m_sMsg_0x0005657b_RACK, -1))

    End Sub

    ''' <summary>
    ''' Rebuilds both grids from fresh tables. Hidden column 0 holds the row ID that the AfterEdit
    ''' handlers use to find the DataTable row. Column 1 is typed Boolean, so it shows as the APPLY
    ''' check box.
    ''' </summary>
    Private Sub SetupGrid()

        Dim aRT As ComboArray
        Dim oHash As New System.Collections.Specialized.ListDictionary

        grdTWRT.Clear()
        grdTWRT.Rows.Count = 1

        m_dtRT = TwoWay.RoomTypeSelectGrid
        m_dtPC = TwoWay.PlanCodeSelectGrid

        m_dv = New DataView(m_dtRT)
        m_dvPc = New DataView(m_dtPC)

        grdPlanCode.Clear()
        grdPlanCode.Rows.Count = 1
        grdPlanCode.Cols.Count = 3
        ' Rows.Count is set to n+1 here and Rows.Add adds n more, so the loop writes rows 1..n and
        ' the trim afterwards removes the extra rows. Example: 4 plan codes give 5, then 9 rows,
        ' trimmed back to 5.
        grdPlanCode.Rows.Count = m_dtPC.Rows.Count + 1
        grdPlanCode.Cols(0).AllowEditing = False
        grdPlanCode.Cols(0).Visible = False
        grdPlanCode.Cols(1).AllowEditing = True
        grdPlanCode.Cols(1).Visible = True
        grdPlanCode.Cols(2).AllowEditing = False
        grdPlanCode.Cols(2).Visible = True
        grdPlanCode.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdPlanCode.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdPlanCode.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdPlanCode.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        grdPlanCode.Cols(1).Width = 70
        grdPlanCode.Cols(2).Width = 100
        grdPlanCode(0, 1) = m_sMsg_APPLY
        grdPlanCode(0, 2) = m_sMsg_PLAN_CODE
        PaintGrid(grdPlanCode, 0, 1, 0, grdPlanCode.Cols.Count - 1, -1, -1, -1, -1)
        grdPlanCode.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdPlanCode.ShowSortPosition = CType(3, C1.Win.C1FlexGrid.ShowSortPositionEnum)

        grdPlanCode.Cols(0).DataType = GetType(Integer)
        grdPlanCode.Cols(1).DataType = GetType(Boolean)
        grdPlanCode.Cols(2).DataType = GetType(String)

        Dim intIdx As Integer = 0
        While (intIdx < m_dtPC.Rows.Count)
            grdPlanCode.Rows.Add()
            grdPlanCode(intIdx + 1, 0) = CInt(m_dtPC.Rows(intIdx)("TW_PlanCodeID"))
            grdPlanCode(intIdx + 1, 1) = False
            grdPlanCode(intIdx + 1, 2) = CStr(m_dtPC.Rows(intIdx)("PlanCode"))
            intIdx = intIdx + 1
        End While

        ' Leaves one header row plus one row per table row.
        grdPlanCode.Rows.Count = intIdx + 1

        grdTWRT.Cols.Count = 5
        ' Same sizing pattern as the plan-code grid: the count here is overwritten by Rows.Add and
        ' trimmed after the loop.
        grdTWRT.Rows.Count = m_dtRT.Rows.Count + 1
        grdTWRT.Cols(0).AllowEditing = False
        grdTWRT.Cols(0).Visible = False
        grdTWRT.Cols(1).AllowEditing = True
        grdTWRT.Cols(1).Visible = True
        grdTWRT.Cols(2).AllowEditing = False
        grdTWRT.Cols(3).AllowEditing = False
        grdTWRT.Cols(4).AllowEditing = False

        grdTWRT.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWRT.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWRT.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWRT.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWRT.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdTWRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWRT.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

        grdTWRT.Cols(1).Width = 60
        grdTWRT.Cols(2).Width = 60
        grdTWRT.Cols(3).Width = 60
        grdTWRT.Cols(4).Width = 90

        grdTWRT(0, 1) = m_sMsg_APPLY
        grdTWRT(0, 2) = m_sMsg_VM_RT
        grdTWRT(0, 3) = m_sMsg_BW_RT
        grdTWRT(0, 4) = m_sMsg_AMENITY
        PaintGrid(grdTWRT, 0, 1, 0, grdTWRT.Cols.Count - 1, -1, -1, -1, -1)

        grdTWRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdTWRT.ShowSortPosition = CType(3, C1.Win.C1FlexGrid.ShowSortPositionEnum)
        intIdx = 0

        grdTWRT.Cols(0).DataType = GetType(Integer)
        grdTWRT.Cols(1).DataType = GetType(Boolean)
        grdTWRT.Cols(2).DataType = GetType(Integer)
        grdTWRT.Cols(3).DataType = GetType(String)
        grdTWRT.Cols(4).DataType = GetType(String)

        While (intIdx < m_dtRT.Rows.Count)
            grdTWRT.Rows.Add()
            grdTWRT(intIdx + 1, 0) = CInt(m_dtRT.Rows(intIdx)("TW_RoomTypeID"))
            grdTWRT(intIdx + 1, 1) = False
            ' The integer VM_RoomTypeID is stored and shown through the data map set below.
            grdTWRT(intIdx + 1, 2) = CInt(m_dtRT.Rows(intIdx)("VM_RoomTypeID"))
            grdTWRT(intIdx + 1, 3) = CStr(m_dtRT.Rows(intIdx)("TW_RoomType"))
            grdTWRT(intIdx + 1, 4) = CStr(m_dtRT.Rows(intIdx)("RoomQualifier"))
            intIdx = intIdx + 1
        End While

        grdTWRT.Rows.Count = intIdx + 1

        ' ListDictionary.Add throws on a duplicate key, so the room-type IDs, including the
        ' inserted 0, must be unique.
        For Each aRT In marrRoomType
            oHash.Add(aRT.ID, Trim(aRT.Description))
        Next
        ' Maps each VM room-type ID to its trimmed description, so the column shows text while the
        ' cell keeps the integer.
        grdTWRT.Cols(2).DataMap = oHash
        grdTWRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub
    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' Hover images: the _G image is shown when the pointer leaves and the _B image when it
        ' enters, for Cancel and OK alike.
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub
    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub
    ''' <summary>
    ''' Sends the chosen status for every selected plan code and room type pair. The form closes
    ''' afterwards even when a date box holds no valid date or the device check fails; only an empty
    ''' selection keeps it open.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Dim sCmd As String = ""
        Dim sAvailStatus As String = ""
        Dim aRow, aRowPc As DataRowView
        Dim iMinNights, iAvailStatus, intSalesMask As Integer
        Dim bDoit As Boolean
        Cursor.Current = Cursors.WaitCursor
        ' Re-read here so the clamping uses the current accounting date, not the one from load.
        m_AuditDate = Utility.AccountingTimeStamp.Date

        If IsDate(Trim(txtDtFrom.Text)) Then
            m_StartDate = CDate(Trim(txtDtFrom.Text))
            If m_AuditDate > m_StartDate Then
                m_StartDate = m_AuditDate
            End If
            If IsDate(Trim(txtDtTo.Text)) Then
                m_EndDate = CDate(Trim(txtDtTo.Text))
                If m_StartDate > m_EndDate Then
                    m_EndDate = m_StartDate
                End If
                ' Mask 0 goes with OPEN and 3 with CLOSE; the mask is passed to
                ' UpdateTWAvailStatus, and the per-day follow-up below runs only for 0.
                If cboStatus.SelectedIndex = 0 Then
                    intSalesMask = 0
                Else
                    intSalesMask = 3
                End If
                ' Only under the CR2 license does the device have to report active, with 15000
                ' passed as the wait, before anything is sent.
                If Globals.LicenseKey.CRBestWestern2 AndAlso Not Globals.DeviceServer.isDevActive("CR2", 15000) Then
                    MsgBox(m_sMsg_Could_not_Connect_to_Two, , m_sMsg_Update_Failed)
                Else
                    ' Replaces the single-ID filters left by the AfterEdit handlers; "Selected <>
                    ' 0" keeps only checked rows, and the empty Sort keeps table order.
                    m_dvPc.RowStateFilter = DataViewRowState.CurrentRows
                    m_dvPc.RowFilter = "Selected <> 0"
                    m_dvPc.Sort = ""
                    m_dv.RowStateFilter = DataViewRowState.CurrentRows
                    m_dv.RowFilter = "Selected <> 0"
                    m_dv.Sort = ""
                    ' Both lists need at least one checked row; otherwise the user is told and the
                    ' form stays open to make a selection.
                    If m_dv.Count = 0 OrElse m_dvPc.Count = 0 Then
                        MsgBox(m_sMsg_Select_from_Room_Type_and)
                        Exit Sub
                    Else
                        ' One pass per pair: for example, 2 plan codes and 3 room types give 6
                        ' range commands, each followed by a day loop.
                        For Each aRowPc In m_dvPc
                            For Each aRow In m_dv
                                Dim currentDate As Date

                                Dim intDiscountID As Integer
                                ' The RACK entry (ID -1) has no discount lookup and passes -1 as
                                ' its discount ID.
                                If CInt(aRowPc("TW_PlanCodeID")) <> -1 Then
                                    intDiscountID = TwoWay.GetDiscountCodeIDByPlanCodeID(aRowPc("TW_PlanCodeID"))
                                Else
                                    intDiscountID = -1
                                End If

                                currentDate = m_StartDate
                                ' Inclusive day count: from the 10th to the 13th, DateDiff gives
                                ' -3, its absolute value 3, plus 1 gives 4. It goes in the
                                ' argument slot where the per-day calls pass iMinNights.
                                Dim dateRangeNum As Integer = CInt(Math.Abs(DateDiff(DateInterval.Day, m_EndDate, m_StartDate)) + 1)

                                ' RACK rows send the literal "RACK"; other rows send the trimmed
                                ' PlanCode. An empty command is not sent.
                                If CInt(aRowPc("TW_PlanCodeID")) = -1 Then
                                    sCmd = TwoWay.TW_PSTATUS_1Up(m_StartDate, m_EndDate, aRow("VM_RoomTypeID"), "RACK", IIf(cboStatus.SelectedIndex = 0, "OPEN", "CLOSE"), dateRangeNum, False)
                                Else
                                    sCmd = TwoWay.TW_PSTATUS_1Up(m_StartDate, m_EndDate, aRow("VM_RoomTypeID"), Trim(aRowPc("PlanCode")), IIf(cboStatus.SelectedIndex = 0, "OPEN", "CLOSE"), dateRangeNum, False)
                                End If
                                If Not sCmd = "" Then
                                    Globals.DeviceServer.sbSend(enFNCodesToTW.PSTATUS, sCmd)
                                End If
                                ' Walks each day from start to end inclusive and updates the local
                                ' status for that room type and discount.
                                Do While (currentDate <= m_EndDate)
                                    TwoWay.UpdateTWAvailStatus(currentDate, aRow("VM_RoomTypeID"), intDiscountID, intSalesMask)

                                    ' Only when opening: each day's resulting status is looked up,
                                    ' and SOFT_CLOSE, MLOS and CTA days get a one-day command of
                                    ' their own after the range-wide OPEN.
                                    If intSalesMask <= 0 Then
                                        iMinNights = 1
                                        Dim roomType As Integer
                                        ' With per-room-type minimum stays, the status is looked
                                        ' up for this room type; otherwise -1 is passed.
                                        If (TwoWay.MinNightStayByRT()) Then
                                            roomType = aRow("VM_RoomTypeID")
                                        Else
                                            'Otherwise, get availability across all room types
                                            roomType = -1
                                        End If
                                        iAvailStatus = TwoWay.GetAvailStatusByDate(currentDate, roomType, intDiscountID)

                                        ' OPEN, CLOSE and CLOSE_OVERALL send nothing, so the
                                        ' nights computed for CLOSE are not used. A value matching
                                        ' no case leaves bDoit False from the reset below, so
                                        ' nothing is sent.
                                        Select Case iAvailStatus
                                            Case enAvailStatus.OPEN
                                                sAvailStatus = "OPEN"
                                                bDoit = False
                                            Case enAvailStatus.SOFT_CLOSE
                                                sAvailStatus = "SOFT_CLOSE"
                                                iMinNights = TwoWay.GetNumNightsSoftClose(currentDate, roomType, aRowPc("TW_PlanCodeID"), False)
                                                bDoit = True
                                            Case enAvailStatus.CLOSE
                                                sAvailStatus = "CLOSE"
                                                iMinNights = TwoWay.GetNumNightsClose(currentDate, roomType, aRowPc("TW_PlanCodeID"), False)
                                                bDoit = False
                                            Case enAvailStatus.CLOSE_OVERALL
                                                sAvailStatus = "CLOSE"
                                                bDoit = False
                                            Case enAvailStatus.MLOS
                                                sAvailStatus = "MLOS"
                                                iMinNights = TwoWay.GetNumNightsClose(currentDate, roomType, aRowPc("TW_PlanCodeID"), False)
                                                bDoit = True
                                            Case enAvailStatus.CTA
                                                sAvailStatus = "CTA"
                                                iMinNights = 1
                                                bDoit = True

                                        End Select

                                        If bDoit Then
                                            If CInt(aRowPc("TW_PlanCodeID")) = -1 Then
                                                sCmd = TwoWay.TW_PSTATUS_1Up(currentDate, currentDate, aRow("VM_RoomTypeID"), "RACK", sAvailStatus, iMinNights, False)
                                            Else
                                                sCmd = TwoWay.TW_PSTATUS_1Up(currentDate, currentDate, aRow("VM_RoomTypeID"), Trim(aRowPc("PlanCode")), sAvailStatus, iMinNights, False)
                                            End If
                                            If Not sCmd = "" Then
                                                Globals.DeviceServer.sbSend(enFNCodesToTW.PSTATUS, sCmd)
                                            End If
                                        Else
                                            sCmd = ""
                                        End If

                                        ' Reset every day so the command, flag and status from one
                                        ' day cannot carry into the next.
                                        sCmd = ""
                                        bDoit = False
                                        iAvailStatus = enAvailStatus.OPEN

                                    End If

                                    currentDate = currentDate.AddDays(1)
                                Loop
                            Next
                        Next
                    End If
                End If

            End If
        End If
        Cursor.Current = Cursors.Arrow
        Me.Close()
    End Sub
    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub


    ''' <summary>
    ''' Places the calendar at Y=96, read as "end date". It opens on the end text, then the start
    ''' text, then the accounting date, whichever is a valid date first.
    ''' </summary>
    Private Sub pbEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbEnd.Click
        Cal1.Top = 96
        Cal1.Left = 88
        Cal1.Visible = Not (Cal1.Visible)
        Cal1.Enabled = Not (Cal1.Enabled)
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
    ''' Only the APPLY column is handled. The row is found by the hidden ID in column 0, not by grid
    ''' position, so sorting the grid does not break the link. The one-ID filter stays in place
    ''' until pbOK_Click replaces it.
    ''' </summary>
    Private Sub grdTWRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTWRT.AfterEdit
        Dim aRowV As DataRowView
        Dim bCheck As Boolean
        If e.Col = 1 Then
            m_dv.RowStateFilter = DataViewRowState.CurrentRows
            m_dv.RowFilter = "TW_RoomTypeID=" & grdTWRT(e.Row, 0)
            For Each aRowV In m_dv
                aRowV.BeginEdit()
                bCheck = (grdTWRT.GetCellCheck(e.Row, 1) = C1.Win.C1FlexGrid.CheckEnum.Checked)

                aRowV("Selected") = bCheck
                aRowV.EndEdit()
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as the room-type grid: the check state of the edited row is written to Selected
    ''' in the plan-code table row with the same TW_PlanCodeID.
    ''' </summary>
    Private Sub grdPlanCode_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPlanCode.AfterEdit
        Dim aRowV As DataRowView
        Dim bCheck As Boolean
        If e.Col = 1 Then
            m_dvPc.RowStateFilter = DataViewRowState.CurrentRows
            m_dvPc.RowFilter = "TW_PlanCodeID=" & grdPlanCode(e.Row, 0)
            For Each aRowV In m_dvPc
                aRowV.BeginEdit()
                bCheck = (grdPlanCode.GetCellCheck(e.Row, 1) = C1.Win.C1FlexGrid.CheckEnum.Checked)
                aRowV("Selected") = bCheck
                aRowV.EndEdit()
            Next
        End If
    End Sub

End Class
