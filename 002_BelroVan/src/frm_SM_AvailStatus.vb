' Lets the user push an open or close availability status for ticked room types and one plan code
' over a date range to the SiteMinder channel, and records it locally day by day. Load clamps the
' dates, fills the plan code and room type lists and builds the grid. SetupGrid reloads the room
' type table, and each grid edit writes the Apply tick back into that table's Selected column,
' which pbOK_Click later reads through m_dv. For each ticked room type, pbOK_Click sends one range
' message and then updates every day; when opening, it re-sends the restrictions it finds on each
' day. Option Compare Text makes the string = comparisons here case-insensitive.
Option Compare Text
Imports Crystaldecisions.CrystalReports.Engine
Imports System.Collections.Specialized
Imports BelroVan.Business


#Region " LO Options "
Public Class frm_SM_AvailStatus
    Public Enum eCmdType
        PCLOSE = 0
        POPEN = 1
        POVERALL = 2
        PSPECIFIC = 3
        PGUARANTEE = 4
        PRATE = 5
        PSTATUS = 6
    End Enum

#End Region

    ''' <summary>
    ''' Captions and message texts. The first four become the grid headers in SetupGrid, and
    ''' m_sMsg_4_UC_OPEN decides in pbOK_Click whether the chosen status opens or closes.
    ''' </summary>
    Public m_sMsg_5_UC_APPLY As String = "APPLY" 'Apply
    Public m_sMsg_5_UC_VM_RT As String = "VM RT" 'VM RT - VM Room Type
    Public m_sMsg_5_UC_TC_RT As String = "TC RT" 'TC RT - Third Party Channel Room Type
    Public m_sMsg_7_UC_AMENITY As String = "AMENITY" 'AMENITY
    Public m_sMsg_55_Could_not_Connect_to_SiteMinder_Device As String = "Could not Connect to SiteMinder Device, Update Aborted!" 'Error
    Public m_sMsg_14_Update_Failed As String = "Update Failed!" 'Update Failed!
    Public m_sMsg_4_UC_OPEN As String = "OPEN" 'Open

    Private m_bLoading As Boolean
    ''' <summary>
    ''' Room type rows from SiteMinder.RoomTypeSelectGrid. Its Selected column carries the Apply
    ''' ticks, and SetupGrid replaces the whole table, so earlier ticks are lost.
    ''' </summary>
    Private m_dtRT As New DataTable
    ''' <summary>
    ''' marrRoomType becomes the value-to-name map of grid column 2, and marrPlanCode is the plan
    ''' code combo's source.
    ''' </summary>
    Private marrPlanCode, marrRoomType As ArrayList
    Private m_StartDate As Date
    Private m_EndDate As Date
    ''' <summary>
    ''' View over m_dtRT. Both grdTCRT_AfterEdit and pbOK_Click overwrite its RowFilter, so each
    ''' sets its own filter before enumerating.
    ''' </summary>
    Private m_dv As DataView
    Private m_aCmdList As New ArrayList
    Private m_StartPlanCodeID As Integer

    ''' <summary>
    ''' Must be set before the form loads, because Load selects this ID in cboPlanCode.
    ''' </summary>
    Public Property StartingPlanCodeID As Integer
        Get
            Return m_StartPlanCodeID
        End Get
        Set(value As Integer)
            m_StartPlanCodeID = value
        End Set
    End Property

    ''' <summary>
    ''' The setter drops the time part, so Load compares whole days with today.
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
    ''' Places the shared calendar at top 56, the position Cal1_DateChanged reads as the start date
    ''' box. A second click hides it. It opens on the typed start date, or on the accounting date if
    ''' that text is not a date.
    ''' </summary>
    Private Sub pbStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbStart.Click
        Cal1.Top = 56
        Cal1.Left = 88
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled
        If Cal1.Visible Then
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
    ''' Routes the picked date by the calendar's top position, so these cases must match the Top
    ''' values set in pbStart_Click and pbEnd_Click. Any other position writes nothing.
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
        ' Rebuilding reloads the room type table, so all Apply ticks are cleared after each date
        ' pick.
        SetupGrid()
    End Sub

    Private Sub frm_SM_AvailStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        m_bLoading = True

        ' Example: accounting date 10th with no dates set gives a start of the 10th and an end of
        ' the 23rd, a 14-day window. An end date already on or after today is kept.
        Dim dtmToday As Date = Utility.AccountingTimeStamp().Date
        If m_StartDate < dtmToday Then m_StartDate = dtmToday
        If m_EndDate < dtmToday Then m_EndDate = m_StartDate.AddDays(13)

        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString
        ' The combo must be bound before SelectedValue is assigned, or the starting plan code
        ' cannot be selected.
        Call SetupComboBox()
        cboStatus.SelectedIndex = 0
        cboPlanCode.SelectedValue = m_StartPlanCodeID
        Call SetupGrid()

        m_bLoading = False
    End Sub

    Private Sub SetupComboBox()
        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        ' A blank entry with ID 0 makes a room type ID of 0 show as empty text in grid column 2.
        marrRoomType.Insert(0, New ComboArray("", 0))

        ' Only plan codes matching the filter UpdateCRSStatus=1 are listed.
        marrPlanCode = Utility.BuildComboArray("SM_PlanCode", "PlanCode", "SM_PlanCodeID", "", "", "UpdateCRSStatus=1", "PlanCode", True)
        cboPlanCode.DataSource = marrPlanCode
        cboPlanCode.DisplayMember = "Description"
        cboPlanCode.ValueMember = "ID"
        AddHandler cboPlanCode.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    Private Sub SetupGrid()
        Dim i As Integer
        Dim ld As ListDictionary = New ListDictionary()

        grdGRRT.Clear()
        grdGRRT.Rows.Count = 1
        m_dtRT = SiteMinder.RoomTypeSelectGrid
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

        grdGRRT.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRRT.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRRT.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRRT.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        grdGRRT.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdGRRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRRT.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter


        grdGRRT.Cols(1).Width = 80
        grdGRRT.Cols(2).Width = 80
        grdGRRT.Cols(3).Width = 90
        grdGRRT.Cols(4).Width = 90

        grdGRRT(0, 1) = m_sMsg_5_UC_APPLY
        grdGRRT(0, 2) = m_sMsg_5_UC_VM_RT
        grdGRRT(0, 3) = m_sMsg_5_UC_TC_RT
        grdGRRT(0, 4) = m_sMsg_7_UC_AMENITY

        PaintGrid(grdGRRT, 0, 1, 0, grdGRRT.Cols.Count - 1, -1, -1, -1, -1)

        grdGRRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdGRRT.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.TextOnly

        i = 0

        ' Column 0 holds the hidden SM_RoomTypeID, and grdTCRT_AfterEdit uses it to find the table
        ' row, so grid sorting does not break the link. Column 1 is the only editable one, the
        ' Apply checkbox.
        grdGRRT.Cols(0).DataType = GetType(Integer)
        grdGRRT.Cols(1).DataType = GetType(Boolean)
        grdGRRT.Cols(2).DataType = GetType(Integer)
        grdGRRT.Cols(3).DataType = GetType(String)
        grdGRRT.Cols(4).DataType = GetType(String)

        While i < m_dtRT.Rows.Count
            grdGRRT.Rows.Add()
            grdGRRT(i + 1, 0) = CInt(m_dtRT.Rows(i)("SM_RoomTypeID"))
            grdGRRT(i + 1, 1) = False
            grdGRRT(i + 1, 2) = CInt(m_dtRT.Rows(i)("VM_RoomTypeID"))
            grdGRRT(i + 1, 3) = CStr(m_dtRT.Rows(i)("SM_RoomType"))
            grdGRRT(i + 1, 4) = CStr(m_dtRT.Rows(i)("RoomQualifier"))
            i = i + 1
        End While
        grdGRRT.Rows.Count = i + 1

        Dim c As ComboArray
        ' ListDictionary.Add throws on a repeated key, so each room type ID must occur only once
        ' in marrRoomType.
        For Each c In marrRoomType
            ld.Add(c.ID, Trim(c.Description))
        Next c

        grdGRRT.Cols(2).DataMap = ld
        grdGRRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdGRRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Call Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    ''' <summary>
    ''' Validates the dates, optionally checks that the device responds, then sends and records the
    ''' status for every ticked room type. The form closes whether this succeeds, fails or is
    ''' skipped.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Dim dvrow As DataRowView
        Dim bCont As Boolean
        Dim iStartTypeID As Date
        Dim sCode As String
        Dim iStart As Integer
        Dim iEndSell As Integer
        Dim iTemp As Integer
        Dim sCRS As String
        Dim iDiscountCode As Integer
        Dim iDays As Integer
        Const DATE_INTERVAL = DateInterval.Day

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The round trip through a short date string drops the time, so the start date is clamped
        ' to whole days.
        Dim dtmToday As Date = Utility.AccountingTimeStamp().ToShortDateString()

        ' A plan code value of -1 means rack rate. Its discount code is then -1, and "RACK" is
        ' sent as the plan code.
        If cboPlanCode.SelectedValue <> -1 Then
            iDiscountCode = SiteMinder.GetDiscountCodeIDByPlanCodeID(CInt(cboPlanCode.SelectedValue))
        Else
            iDiscountCode = -1
        End If

        ' If either date text is not a date, nothing is sent or updated and the form just closes.
        If IsDate(Trim(txtDtFrom.Text)) Then
            m_StartDate = Trim(txtDtFrom.Text)
            If m_StartDate < dtmToday Then m_StartDate = dtmToday

            If IsDate(Trim(txtDtTo.Text)) Then
                m_EndDate = Trim(txtDtTo.Text)
                ' An end before the start collapses the range to the single start day.
                If m_StartDate > m_EndDate Then m_EndDate = m_StartDate

                ' iTemp is 0 for OPEN and 3 for any other status. It is passed to
                ' UpdateSMAvailStatus and decides whether the per-day re-send runs.
                If Trim(UCase(cboStatus.Text)) = m_sMsg_4_UC_OPEN Then
                    iTemp = 0
                Else
                    iTemp = 3
                End If

                ' The reachability check runs only when a SiteMinder license flag is set. Failure
                ' shows a message and jumps to close the form.
                If Globals.LicenseKey.CRSiteMinder OrElse Globals.LicenseKey.CRSiteMinder2 Then
                    If Not Globals.DeviceServer.isDevActive("CRS", 15000) Then
                        MsgBox(m_sMsg_55_Could_not_Connect_to_SiteMinder_Device, MsgBoxStyle.OkOnly, m_sMsg_14_Update_Failed)
                        GoTo exit_sub
                    End If
                End If
                ' Shows only ticked rows in their table order, replacing the single-row filter
                ' left by grdTCRT_AfterEdit.
                m_dv.RowStateFilter = DataViewRowState.CurrentRows
                m_dv.RowFilter = "Selected <> 0"
                m_dv.Sort = ""
                For Each dvrow In m_dv
                    iStartTypeID = m_StartDate
                    If iTemp = 0 OrElse iTemp = 5 Then
                        iDays = 1
                    Else
                        ' The range is counted inclusively. Example: 1st to 5th gives |DateDiff| =
                        ' 4, plus 1, which is 5 nights. An open status always uses 1.
                        iDays = Math.Abs(DateDiff(DATE_INTERVAL, m_EndDate, m_StartDate)) + 1
                    End If

                    If cboPlanCode.SelectedValue = -1 Then 'Rack Rate
                        sCRS = SiteMinder.SM_PSTATUS_1Up(m_StartDate, m_EndDate, CInt(dvrow("VM_RoomTypeID")), "RACK", Trim(UCase(cboStatus.Text)), iDays)
                    Else
                        sCRS = SiteMinder.SM_PSTATUS_1Up(m_StartDate, m_EndDate, CInt(dvrow("VM_RoomTypeID")), Trim(cboPlanCode.Text), Trim(UCase(cboStatus.Text)), iDays)
                    End If
                    ' An empty message skips the send but still runs the per-day local updates
                    ' below.
                    If sCRS = "" Then
                        GoTo cont2
                    Else
                        Globals.DeviceServer.sbSendSM(enFNCodesToSM.SM_BLOCKAVAIL, sCRS)
                    End If

cont2:
                    ' Walks every day of the range for this room type. iStartTypeID holds the
                    ' current date.
                    While iStartTypeID <= m_EndDate
                        SiteMinder.UpdateSMAvailStatus(iStartTypeID, CInt(dvrow("VM_RoomTypeID")), iDiscountCode, iTemp)

                        ' Only an open status reads each day back and re-sends its remaining
                        ' restriction, so opening the range does not remove soft closes, MLOS or
                        ' CTA already stored.
                        If iTemp <= 0 Then  'no check for closed
                            iEndSell = 1

                            iStart = SiteMinder.GetAvailStatusByDate(iStartTypeID, CInt(dvrow("VM_RoomTypeID")), iDiscountCode)

                            ' Status codes 1 (SOFT_CLOSE), 4 (MLOS) and 5 (CTA) cause a one-day
                            ' message with their night count. Codes 0, 2 and 3 send nothing, even
                            ' though code 2 also looks up its night count.
                            If iStart = 0 Then
                                sCode = "OPEN"
                                bCont = False
                            ElseIf iStart = 1 Then    'SOFT CLOSE
                                sCode = "SOFT_CLOSE"
                                iEndSell = SiteMinder.GetNumNightsSoftClose(iStartTypeID, CInt(dvrow("VM_RoomTypeID")), iDiscountCode, False)
                                bCont = True
                            ElseIf iStart = 2 Then
                                sCode = "CLOSE"
                                iEndSell = SiteMinder.GetNumNightsClose(iStartTypeID, CInt(dvrow("VM_RoomTypeID")), iDiscountCode, False)
                                bCont = False
                            ElseIf iStart = 3 Then
                                sCode = "CLOSE"
                                bCont = False
                            ElseIf iStart = 4 Then    'MLOS
                                sCode = "MLOS"
                                iEndSell = SiteMinder.GetNumNightsClose(iStartTypeID, CInt(dvrow("VM_RoomTypeID")), iDiscountCode, False)
                                bCont = True
                            ElseIf iStart = 5 Then    'CTA
                                sCode = "CTA"
                                iEndSell = 1
                                bCont = True
                            End If

                            If bCont Then
                                sCRS = SiteMinder.SM_PSTATUS_1Up(iStartTypeID, iStartTypeID, CInt(dvrow("VM_RoomTypeID")), If(cboPlanCode.SelectedValue = -1, "RACK", Trim(cboPlanCode.Text)), sCode, iEndSell)
                                If sCRS <> "" Then
                                    Globals.DeviceServer.sbSendSM(enFNCodesToSM.SM_BLOCKAVAIL, sCRS)
                                End If
                            Else
                                sCRS = ""
                            End If
                            sCRS = ""
                            ' bCont is cleared for each day, so a status value matching no case
                            ' sends nothing.
                            bCont = False
                            iStart = 0
                        End If
                        iStartTypeID = iStartTypeID.AddDays(1)

                    End While
                Next
            End If
        End If

exit_sub:

        Windows.Forms.Cursor.Current = Cursors.Arrow
        Me.Close()
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    ''' <summary>
    ''' Same as pbStart_Click, but at top 96, which routes the pick to the end box. It falls back to
    ''' the start date, then to the accounting date.
    ''' </summary>
    Private Sub pbEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbEnd.Click
        Cal1.Top = 96
        Cal1.Left = 88
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled
        If Cal1.Visible Then
            Cal1.BringToFront()
            If IsDate(Trim(txtDtTo.Text)) Then
                Cal1.SetDate(Trim(txtDtTo.Text))
            ElseIf IsDate(Trim(txtDtFrom.Text)) Then
                Cal1.SetDate(Trim(txtDtFrom.Text))
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp())
            End If
            Cal1.BringToFront()
        End If
    End Sub


    ''' <summary>
    ''' Copies an Apply tick into the Selected column of the table row whose SM_RoomTypeID matches
    ''' the hidden column 0. Edits in other columns are ignored.
    ''' </summary>
    Private Sub grdTCRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdGRRT.AfterEdit
        Dim dvrow As DataRowView
        If e.Col = 1 Then
            m_dv.RowStateFilter = DataViewRowState.CurrentRows
            m_dv.RowFilter = "SM_RoomTypeID=" & grdGRRT(e.Row, 0)
            For Each dvrow In m_dv
                dvrow.BeginEdit()
                dvrow("Selected") = CBool(grdGRRT(e.Row, 1))
                dvrow.EndEdit()
            Next
        End If
    End Sub


    Private Sub cboPlanCode_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPlanCode.SelectionChangeCommitted
        SetupGrid()
    End Sub

    ''' <summary>
    ''' Swallows every key, so both dates can only be set through the calendar.
    ''' </summary>
    Private Sub txtDtFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDtTo.KeyPress, txtDtFrom.KeyPress
        e.Handled = True
    End Sub

End Class 'Form
