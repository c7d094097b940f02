' Lets the user choose a date range, a plan code and a status, tick room types in a grid, and on
' OK store that status for each ticked room type and day and send status messages to the device
' server. Load clamps the dates to the accounting date, fills the combos and then builds the grid.
' Picking a date or changing the plan code rebuilds the grid. Ticking a grid row copies the flag
' into the Selected column behind m_dv, which pbOK_Click then filters on. One calendar control
' serves both date boxes, and its vertical position decides which box it fills.
Option Compare Text

Imports VB = Microsoft.VisualBasic

Imports System.Data
Imports System.Data.OleDb
Imports BelroVan.Business
Imports C1.Win.C1FlexGrid

Public Class frm_EYAvailStatus
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Captions for the grid's column headers, written into row 0 each time SetupGrid rebuilds the
    ''' grid.
    ''' </summary>
    Public m_sMsg_5_UC_APPLY As String = "APPLY"
    Public m_sMsg_5_UC_VM_RT As String = "VM RT"
    Public m_sMsg_5_UC_TC_RT As String = "TC RT"
    Public m_sMsg_7_UC_AMENITY As String = "AMENITY"

    ''' <summary>
    ''' pbOK_Click compares the trimmed, upper-cased status combo text with this value to choose
    ''' command 0 (open) over command 3.
    ''' </summary>
    Public m_sMsg_4_UC_OPEN As String = "OPEN"
    Public m_sMsg_53_Could_not_Connect_to_EZ_Yield_Device_U As String = "Could not Connect to EZ_Yield Device, Update Aborted!"
    Public m_sMsg_14_Update_Failed As String = "Update Failed!"
    Public Enum eCmdType As Integer
        PCLOSE
        POPEN
        POVERALL
        PSPECIFIC
        PGUARANTEE
        PRATE
        PSTATUS
    End Enum

    Private m_bLoading As Boolean
    ''' <summary>
    ''' Both the table and its view are replaced on every SetupGrid call, so ticks made before a
    ''' rebuild are lost.
    ''' </summary>
    Private m_dtRT As New DataTable
    Private marrPlanCode, marrRoomType As ArrayList
    Private m_StartDate, m_EndDate As Date
    Private m_dv As DataView
    Private m_aCmdList As New ArrayList
    ''' <summary>
    ''' Set before the form loads; Load uses it to preselect the plan code combo.
    ''' </summary>
    Private m_StartPlanCodeID As Integer

    Public Property StartingPlanCodeID As Integer
        Get
            Return m_StartPlanCodeID
        End Get
        Set(StartPlanCodeID As Integer)
            m_StartPlanCodeID = StartPlanCodeID
        End Set
    End Property

    ''' <summary>
    ''' Both date setters drop the time part, so Load compares them with the accounting date by
    ''' whole days.
    ''' </summary>
    Public Property StartDate As Date
        Get
            Return m_StartDate
        End Get
        Set(dtStart As Date)
            m_StartDate = dtStart.Date
        End Set
    End Property

    Public Property EndDate As Date
        Get
            Return m_EndDate
        End Get
        Set(dtEndDate As Date)
            m_EndDate = dtEndDate.Date
        End Set
    End Property

    ''' <summary>
    ''' Placing the calendar at Top 56 marks it as the start-date picker for Cal1_DateChanged. A
    ''' second click hides it again, because Visible and Enabled are toggled.
    ''' </summary>
    Private Sub pbStart_Click(ByVal sender As Object, _
       ByVal e As System.EventArgs) Handles pbStart.Click

        Cal1.Top = 56
        Cal1.Left = 88

        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled

        If Cal1.Visible Then
            Cal1.BringToFront()
            If IsDate(Trim(txtDtFrom.Text)) Then
                Cal1.SetDate(CType(Trim(txtDtFrom.Text), Date))
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp)
            End If
            Cal1.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Handles DateSelected. The calendar's Y position picks the target box: 56 for start and 96
    ''' for end. At any other position nothing is written, but the calendar is still hidden and the
    ''' grid rebuilt. The text is put back into the Date field by implicit conversion.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected

        Select Case Cal1.Location.Y
            Case 56
                txtDtFrom.Text = e.Start.ToShortDateString
                m_StartDate = txtDtFrom.Text
            Case 96
                txtDtTo.Text = e.End.ToShortDateString
                m_EndDate = txtDtTo.Text
        End Select

        Cal1.Visible = False
        Cal1.Enabled = False
        Cal1.SendToBack()
        ' Rebuilding here clears every Apply tick, so the user must tick room types again after
        ' changing a date.
        SetupGrid()
    End Sub

    Private Sub frm_EYAvailStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dToday As Date
        Dim oTranslate As BelroVan.Business.Translate = _
               New BelroVan.Business.Globals.Translate
        oTranslate.TranslateForm(Me)

        m_bLoading = True

        dToday = Business.Utility.AccountingTimeStamp.Date

        ' An unset or past start becomes today. An end before today becomes start plus 13 days, so
        ' the default range covers 14 days, day 1 to day 14. An end that is not past but still
        ' before the start is left alone here; pbOK_Click raises it to the start.
        If m_StartDate < dToday Then
            m_StartDate = dToday
        End If

        If m_EndDate < dToday Then
            m_EndDate = m_StartDate.AddDays(13)
        End If

        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString

        ' The combos must be filled first: the plan code selection needs its data source, and
        ' SetupGrid maps column 2 through marrRoomType.
        SetupComboBox()
        cboStatus.SelectedIndex = 0
        cboPlanCode.SelectedValue = m_StartPlanCodeID

        SetupGrid()

        m_bLoading = False

    End Sub

    Private Sub SetupComboBox()
        marrRoomType = BelroVan.Business.Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        ' The blank entry with ID 0 becomes part of the column 2 DataMap, so a room type ID of 0
        ' shows as empty text.
        marrRoomType.Insert(0, New ComboArray("", 0))


        marrPlanCode = BelroVan.Business.Utility.BuildComboArray("EY_PlanCode", "PlanCode", "EY_PlanCodeID", "", "", "UpdateCRSStatus=1", "PlanCode", True)

        cboPlanCode.DataSource = marrPlanCode
        cboPlanCode.DisplayMember = "Description"
        cboPlanCode.ValueMember = "ID"

        ' SetupComboBox is called only from Load, so this handler is attached once.
        AddHandler cboPlanCode.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from a fresh room-type table. Column 0 holds the hidden EY_RoomTypeID key
    ''' used by the AfterEdit handler. Column 1 is the Apply check box, column 2 the VM room type
    ''' shown through the DataMap, column 3 the name and column 4 the qualifier.
    ''' </summary>
    Private Sub SetupGrid()
        Dim c As ComboArray
        Dim dict As New System.Collections.Specialized.ListDictionary
        Dim iIdx As Integer

        grdILRT.Clear()
        grdILRT.Rows.Count = 1

        m_dtRT = BelroVan.Business.EZ_Yield.RoomTypeSelectGrid()
        m_dv = New DataView(m_dtRT)

        grdILRT.Cols.Count = 5
        ' Rows are pre-sized here and then added again in the loop, so the grid briefly doubles.
        ' With 3 room types it has 4 rows, grows to 7, and the count reset after the loop trims it
        ' back to 4.
        grdILRT.Rows.Count = m_dtRT.Rows.Count + 1

        grdILRT.Cols(0).AllowEditing = False
        grdILRT.Cols(0).Visible = False

        grdILRT.Cols(1).AllowEditing = True
        grdILRT.Cols(1).Visible = True

        grdILRT.Cols(2).AllowEditing = False
        grdILRT.Cols(3).AllowEditing = False
        grdILRT.Cols(4).AllowEditing = False

        grdILRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter

        grdILRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdILRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdILRT.Cols(4).TextAlign = TextAlignEnum.LeftCenter
        grdILRT.Cols(1).Width = 80
        grdILRT.Cols(2).Width = 80
        grdILRT.Cols(3).Width = 90
        grdILRT.Cols(4).Width = 90

        grdILRT(0, 1) = m_sMsg_5_UC_APPLY
        grdILRT(0, 2) = m_sMsg_5_UC_VM_RT
        grdILRT(0, 3) = m_sMsg_5_UC_TC_RT
        grdILRT(0, 4) = m_sMsg_7_UC_AMENITY

        PaintGrid(grdILRT, 0, 1, 0, _
                      grdILRT.Cols.Count - 1, -1, -1, -1, -1)

        grdILRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdILRT.ShowSortPosition = 3

        iIdx = 0

        grdILRT.Cols(0).DataType = GetType(Integer)
        grdILRT.Cols(1).DataType = GetType(Boolean)
        grdILRT.Cols(2).DataType = GetType(Integer)
        grdILRT.Cols(3).DataType = GetType(String)
        grdILRT.Cols(4).DataType = GetType(String)

        Do While iIdx < m_dtRT.Rows.Count
            grdILRT.Rows.Add()
            grdILRT(iIdx + 1, 0) = CType(m_dtRT.Rows(iIdx).Item("EY_RoomTypeID"), Integer)
            grdILRT(iIdx + 1, 1) = False
            grdILRT(iIdx + 1, 2) = CType(m_dtRT.Rows(iIdx).Item("VM_RoomTypeID"), Integer)
            grdILRT(iIdx + 1, 3) = CType(m_dtRT.Rows(iIdx).Item("EY_RoomType"), String)
            grdILRT(iIdx + 1, 4) = CType(m_dtRT.Rows(iIdx).Item("RoomQualifier"), String)
            iIdx += 1

        Loop

        ' Trims the surplus rows added by Rows.Add; the values were written to rows 1 to n.
        grdILRT.Rows.Count = iIdx + 1

        For Each c In marrRoomType
            ' ListDictionary.Add throws on a duplicate key, so two room types with the same ID
            ' would stop the grid setup.
            dict.Add(c.ID, Trim(c.Description))
        Next

        grdILRT.Cols(2).DataMap = dict
        grdILRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter

    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The Cancel and OK buttons swap between the _G and _B images on mouse leave and enter.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave

        pbCancel.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")

    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter

        pbCancel.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")

    End Sub

    Private Sub pbOK_Click(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles pbOK.Click

        Dim dv1 As DataRowView
        Dim dToday As Date
        Dim iCmd, iNumNights As Integer
        Dim bDoCLD As Boolean
        Dim iDiscountCodeID As Integer
        Dim strMsg As String = ""

        Cursor.Current = Cursors.WaitCursor

        ' Round-tripping through the short date string keeps only the date part, for the day
        ' comparison below.
        dToday = CType(Business.Utility.AccountingTimeStamp.ToShortDateString, Date)

        ' A plan code value of -1 stands for RACK: the discount code becomes -1, and the messages
        ' below use the text RACK.
        If cboPlanCode.SelectedValue <> -1 Then
            iDiscountCodeID = BelroVan.Business.EZ_Yield.GetDiscountCodeIDByPlanCodeID(CType(cboPlanCode.SelectedValue, Integer))
        Else
            iDiscountCodeID = -1
        End If

        ' If either date box does not hold a date, nothing is updated or sent, yet the form still
        ' closes.
        If IsDate(Trim(txtDtFrom.Text)) Then

            m_StartDate = CType(Trim(txtDtFrom.Text), Date)

            If dToday > m_StartDate Then
                m_StartDate = dToday
            End If

            If IsDate(Trim(txtDtTo.Text)) Then

                m_EndDate = CType(Trim(txtDtTo.Text), Date)

                If m_StartDate > m_EndDate Then
                    m_EndDate = m_StartDate
                End If

                If Trim(UCase(cboStatus.Text)) = m_sMsg_4_UC_OPEN Then
                    iCmd = 0
                Else
                    iCmd = 3
                End If

                ' The device check runs only when the license flag is set. If it fails, the user
                ' sees a message, nothing is sent, and the form closes.
                If (Globals.LicenseKey.CREZ_Yield) AndAlso Not (Globals.DeviceServer.isDevActive("CRZ", 15000)) Then
                    MsgBox(m_sMsg_53_Could_not_Connect_to_EZ_Yield_Device_U, MsgBoxStyle.OkOnly, m_sMsg_14_Update_Failed)
                Else

                    m_dv.RowStateFilter = DataViewRowState.CurrentRows
                    ' Keeps only the rows ticked through grdTCRT_AfterEdit, replacing the key
                    ' filter that handler left on the view.
                    m_dv.RowFilter = "Selected <> 0"
                    m_dv.Sort = ""

                    For Each dv1 In m_dv

                        Dim dtNext As Date = m_StartDate
                        ' Counts days inclusively: a start equal to the end gives 1, and a 14-day
                        ' range gives 14. The end was already raised to at least the start.
                        Dim iNumDays As Integer = CInt(Math.Abs(DateDiff(DateInterval.Day, m_EndDate, m_StartDate)) + 1)

                        If cboPlanCode.SelectedValue = -1 Then
                            ' One range message per ticked room type is sent first, covering the
                            ' whole range with the chosen status.
                            strMsg = EZ_Yield.EY_PSTATUS_1Up(m_StartDate, m_EndDate, CType(dv1.Item("VM_RoomTypeID"), Integer), _
                                        "RACK", Trim(UCase(cboStatus.Text)), iNumDays)
                        Else
                            strMsg = EZ_Yield.EY_PSTATUS_1Up(m_StartDate, m_EndDate, CType(dv1.Item("VM_RoomTypeID"), Integer), _
                                        Trim(cboPlanCode.Text), Trim(UCase(cboStatus.Text)), iNumDays)

                        End If

                        If strMsg <> "" Then
                            Globals.DeviceServer.sbSendEY(enFNCodesToEY.enEY_PSTATUS, strMsg)
                        End If

                        ' Each day is stored through UpdateEYAvailStatus. For command 3 nothing
                        ' more happens. For OPEN, the stored status is read back, and a one-day
                        ' message is sent when it is soft close (1), MLOS (4) or CTA (5). Open (0)
                        ' and both close codes (2, 3) send nothing extra.
                        Do While dtNext <= m_EndDate

                            EZ_Yield.UpdateEYAvailStatus(dtNext, CType(dv1.Item("VM_RoomTypeID"), Integer), iDiscountCodeID, iCmd)

                            If iCmd > 0 Then
                                dtNext = dtNext.AddDays(1)
                                Continue Do
                            End If

                            ' One night is the default; codes 0 and 3 keep it. Code 1 and codes 2
                            ' and 4 look up their night counts, and CTA is always one night.
                            iNumNights = 1
                            Select Case EZ_Yield.GetAvailStatusByDate(dtNext, CType(dv1.Item("VM_RoomTypeID"), Integer), iDiscountCodeID)
                                Case 0
                                    strMsg = "OPEN"
                                    bDoCLD = False
                                Case 1
                                    strMsg = "SOFT_CLOSE"
                                    iNumNights = EZ_Yield.GetNumNightsSoftClose(dtNext, CType(dv1.Item("VM_RoomTypeID"), Integer), iDiscountCodeID)
                                    bDoCLD = True
                                Case 2
                                    strMsg = "CLOSE"
                                    iNumNights = EZ_Yield.GetNumNightsClose(dtNext, CType(dv1.Item("VM_RoomTypeID"), Integer), iDiscountCodeID)
                                    bDoCLD = False
                                Case 3
                                    strMsg = "CLOSE"
                                    bDoCLD = False
                                Case 4
                                    strMsg = "MLOS"
                                    iNumNights = EZ_Yield.GetNumNightsClose(dtNext, CType(dv1.Item("VM_RoomTypeID"), Integer), iDiscountCodeID)
                                    bDoCLD = True
                                Case 5
                                    strMsg = "CTA"
                                    iNumNights = 1
                                    bDoCLD = True
                            End Select

                            If bDoCLD Then
                                strMsg = EZ_Yield.EY_PSTATUS_1Up(dtNext, dtNext, CType(dv1.Item("VM_RoomTypeID"), Integer), _
                                            If(cboPlanCode.SelectedValue = -1, "RACK", Trim(cboPlanCode.Text)), strMsg, iNumNights)
                                If strMsg <> "" Then
                                    Globals.DeviceServer.sbSendEY(enFNCodesToEY.enEY_PSTATUS, strMsg)
                                End If
                            Else
                                strMsg = ""
                            End If
                            ' Resetting here stops a message, flag or night count from carrying
                            ' into the next day. An unknown status code therefore sends nothing.
                            strMsg = ""
                            bDoCLD = False
                            iNumNights = 0

                            dtNext = dtNext.AddDays(1)

                        Loop

                    Next

                End If

            End If

        End If
        Cursor.Current = Cursors.Arrow

        ' Closes whether or not anything was sent.
        Me.Close()
    End Sub
    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    ''' <summary>
    ''' Top 96 marks the calendar as the end-date picker. It opens on the current end date, or
    ''' failing that the start date, or else the accounting date.
    ''' </summary>
    Private Sub pbEnd_Click(ByVal sender As Object, _
       ByVal e As System.EventArgs) Handles pbEnd.Click

        Cal1.Top = 96
        Cal1.Left = 88

        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled

        If Cal1.Visible Then
            Cal1.BringToFront()
            If IsDate(Trim(txtDtTo.Text)) Then
                Cal1.SetDate(CType(Trim(txtDtTo.Text), Date))
            ElseIf IsDate(Trim(txtDtFrom.Text)) Then
                Cal1.SetDate(CType(Trim(txtDtFrom.Text), Date))
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp)
            End If
            Cal1.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Only edits to the Apply column matter. The hidden key in column 0 finds the table row, and
    ''' the tick is copied into its Selected column for pbOK_Click to filter on.
    ''' </summary>
    Private Sub grdTCRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILRT.AfterEdit
        Dim dv1 As DataRowView

        If e.Col <> 1 Then
            Exit Sub
        End If

        m_dv.RowStateFilter = DataViewRowState.CurrentRows
        m_dv.RowFilter = "EY_RoomTypeID=" & grdILRT(e.Row, 0)

        For Each dv1 In m_dv

            dv1.BeginEdit()
            dv1.Item("Selected") = CType(grdILRT(e.Row, 1), Boolean)
            dv1.EndEdit()

        Next

    End Sub

    ''' <summary>
    ''' Changing the plan code rebuilds the grid, which clears all ticks.
    ''' </summary>
    Private Sub cboPlanCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPlanCode.SelectionChangeCommitted

        SetupGrid()

    End Sub

    ''' <summary>
    ''' Marking every key press as handled discards typed characters, so both dates are normally set
    ''' through the calendar.
    ''' </summary>
    Private Sub txtDtFrom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtTo.KeyPress, txtDtFrom.KeyPress
        e.Handled = True
    End Sub
End Class
