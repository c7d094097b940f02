' Lets the user choose a date range, a plan code and a status, tick room types in a grid, and then
' write an availability status for each ticked room type on each day of the range while sending
' status messages to a device. Load clamps the dates, fills the combos and builds the grid. Ticks
' in grid column 1 are copied into the "Selected" column of m_dtRT through m_dv, and pbOK_Click
' filters m_dv on that column to find the rows to process. One calendar control, Cal1, serves both
' date buttons, and its vertical position tells the handler which text box to fill. SetupGrid
' reloads the table, so any rebuild clears earlier ticks.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Public Class frm_WIAvailStatus

        ''' <summary>
        ''' Set to True only while Load runs its setup.
        ''' </summary>
        Dim m_bLoading As Boolean
        ''' <summary>
        ''' Column header texts that SetupGrid writes into fixed row 0.
        ''' </summary>
        Public m_sMsg_5_UC_APPLY As String = "APPLY"
        Public m_sMsg_5_UC_VM_RT As String = "VM RT"
        Public m_sMsg_5_UC_TC_RT As String = "WI RT"
        Public m_sMsg_7_UC_AMENITY As String = "AMENITY"
        ''' <summary>
        ''' Room type rows reloaded by every SetupGrid call; m_dv is a fresh view over this table,
        ''' used for both tick syncing and the OK filter.
        ''' </summary>
        Dim m_dtRT As New DataTable
        Dim marrPlanCode As ArrayList
        Dim marrRoomType As ArrayList
        Dim m_StartDate As Date
        Dim m_EndDate As Date
        Dim m_dv As DataView
        ''' <summary>
        ''' Compared with the upper-cased status combo text to choose iCRSStatus 0 (open) or 3
        ''' (anything else).
        ''' </summary>
        Public m_sMsg_4_UC_OPEN As String = "OPEN"
        ''' <summary>
        ''' Text and title of the message box shown when the device check fails.
        ''' </summary>
        Public m_sMsg_54_Could_not_Connect_to_WindSurfer_Device_ As String = "Could not Connect to WindSurfer Device, Update Aborted!"
        Public m_sMsg_14_Update_Failed As String = "Update Failed!"
        Enum eCmdType
            PCLOSE
            POPEN
            POVERALL
            PSPECIFIC
            PGUARANTEE
            PRATE
            PSTATUS
        End Enum
        Dim m_aCmdList As New ArrayList
        Private m_StartPlanCodeID As Integer
        ''' <summary>
        ''' Plan code ID selected in cboPlanCode during Load, so it must be set before the form
        ''' loads.
        ''' </summary>
        Property StartingPlanCodeID As Integer
            Get
                Return m_StartPlanCodeID
            End Get
            Set(value As Integer)
                m_StartPlanCodeID = value
            End Set
        End Property
        ''' <summary>
        ''' Both date setters drop the time part. Load raises dates that are before today: a start
        ''' of yesterday with an unset end becomes today and today plus 13 days.
        ''' </summary>
        Property StartDate As Date
            Get
                Return m_StartDate
            End Get
            Set(value As Date)
                m_StartDate = value.Date
            End Set
        End Property
        Property EndDate As Date
            Get
                Return m_EndDate
            End Get
            Set(value As Date)
                m_EndDate = value.Date
            End Set
        End Property
        ''' <summary>
        ''' Places Cal1 at Top 56, the position Cal1_DateChanged reads as "start date", and toggles
        ''' it, so a second click hides it. The calendar opens on the From date if it parses,
        ''' otherwise on the accounting timestamp.
        ''' </summary>
        Private Sub pbStart_Click(sender As Object, e As System.EventArgs) Handles pbStart.Click

            Cal1.Top = 56
            Cal1.Left = 88

            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            If Cal1.Visible = True Then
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
        ''' Chooses the target box by Cal1's Y position: 56 fills From and 96 fills To, and any
        ''' other value only hides the calendar. The text-to-date assignments rely on implicit
        ''' conversion. Rebuilding the grid afterwards clears every tick.
        ''' </summary>
        Private Sub Cal1_DateChanged(sender As Object, e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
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

            SetupGrid()

        End Sub
        Private Sub frm_WIAvailStatus_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
            Globals.Translate.TranslateForm(Me)

            ' Sets the missing end only when it is before today, so an end that is earlier than
            ' the start can survive here; pbOK_Click raises it to the start.
            m_bLoading = True
            Dim dtToday As Date = Utility.AccountingTimeStamp().Date

            If m_StartDate < dtToday Then
                m_StartDate = dtToday
            End If

            If m_EndDate < dtToday Then
                m_EndDate = m_StartDate.AddDays(13)
            End If

            txtDtFrom.Text = m_StartDate.ToShortDateString
            txtDtTo.Text = m_EndDate.ToShortDateString


            ' The plan code list has to be bound before SelectedValue is set, or the starting plan
            ' code cannot be selected.
            SetupComboBox()
            cboStatus.SelectedIndex = 0
            cboPlanCode.SelectedValue = m_StartPlanCodeID

            SetupGrid()

            m_bLoading = False


        End Sub
        ''' <summary>
        ''' The room type list gets a blank entry with ID 0 at the front and later serves as the
        ''' column 2 DataMap. The plan code list holds only entries matching UpdateCRSStatus=1,
        ''' sorted by PlanCode.
        ''' </summary>
        Private Sub SetupComboBox()
            marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", , , , , True)
            marrRoomType.Insert(0, New ComboArray("", 0))

            marrPlanCode = Utility.BuildComboArray("WI_PlanCode", "PlanCode", "WI_PlanCodeID",,, "UpdateCRSStatus=1", "PlanCode", True)
            cboPlanCode.DataSource = marrPlanCode
            cboPlanCode.DisplayMember = "Description"
            cboPlanCode.ValueMember = "ID"
            AddHandler cboPlanCode.KeyDown, AddressOf Utility.ComboKeyDown

        End Sub
        ''' <summary>
        ''' Rebuilds the grid from scratch. Column 0 is a hidden WI room type ID, column 1 is the
        ''' only editable cell (a tick box), column 2 holds a VM room type ID shown as a name, and
        ''' columns 3 and 4 hold the type name and qualifier. Row 0 is the header.
        ''' </summary>
        Private Sub SetupGrid()
            Dim i As Integer
            Dim row1Hash As New System.Collections.Specialized.ListDictionary
            Dim objComboInfo As ComboArray

            grdILRT.Clear()
            grdILRT.Rows.Count = 1

            m_dtRT = WindSurfer.RoomTypeSelectGrid()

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

            PaintGrid(grdILRT, 0, 1, 0, grdILRT.Cols.Count - 1, -1, -1, -1, -1)
            grdILRT.AllowSorting = AllowSortingEnum.SingleColumn
            grdILRT.ShowSortPosition = ShowSortPositionEnum.Auto


            i = 0

            ' Giving column 1 a Boolean type makes the C1FlexGrid show it as a check box.
            grdILRT.Cols(0).DataType = GetType(Integer)
            grdILRT.Cols(1).DataType = GetType(Boolean)
            grdILRT.Cols(2).DataType = GetType(Integer)
            grdILRT.Cols(3).DataType = GetType(String)
            grdILRT.Cols(4).DataType = GetType(String)

            Do While (i < m_dtRT.Rows.Count)
                grdILRT.Rows.Add()
                ' Grid row i+1 matches table row i because of the header row. This only holds
                ' until the user sorts, so AfterEdit looks rows up by ID instead.
                grdILRT(i + 1, 0) = CInt(m_dtRT.Rows(i)("WI_RoomTypeID"))
                grdILRT(i + 1, 1) = False
                grdILRT(i + 1, 2) = CInt(m_dtRT.Rows(i)("VM_RoomTypeID"))
                grdILRT(i + 1, 3) = CStr(m_dtRT.Rows(i)("WI_RoomType"))
                grdILRT(i + 1, 4) = CStr(m_dtRT.Rows(i)("RoomQualifier"))


                i = i + 1
            Loop


            grdILRT.Rows.Count = i + 1

            ' Maps each room type ID to its trimmed name so column 2 shows names while storing
            ' integers. A duplicate ID would make ListDictionary.Add throw.
            For Each objComboInfo In marrRoomType
                row1Hash.Add(objComboInfo.ID, Trim(objComboInfo.Description))
            Next

            grdILRT.Cols(2).DataMap = row1Hash

            grdILRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
            grdILRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter

        End Sub

        Private Sub pbCancel_Click(sender As System.Object, e As System.EventArgs) Handles pbCancel.Click
            Me.Close()

        End Sub

        ''' <summary>
        ''' The hover handlers switch the button image to the "_B" variant on enter and back to the
        ''' "_G" variant on leave.
        ''' </summary>
        Private Sub pbCancel_MouseLeave(sender As System.Object, e As System.EventArgs) Handles pbCancel.MouseLeave
            pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")

        End Sub

        Private Sub pbCancel_MouseEnter(sender As System.Object, e As System.EventArgs) Handles pbCancel.MouseEnter
            pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")

        End Sub

        Private Sub pbOK_Click(sender As System.Object, e As System.EventArgs) Handles pbOK.Click
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            Dim dv As DataRowView
            Dim dtToday As Date
            ' Converting the timestamp to a short date string and back drops its time of day.
            dtToday = CDate(Utility.AccountingTimeStamp.ToShortDateString)
            Dim intSaleDate As Date
            Dim strCRFStatus As String
            Dim bUpdateCRF As Boolean
            Dim iSaleStatus As Integer
            Dim iCRSStatus As Integer
            Dim iRatePlanID As Integer

            ' The value -1 means no specific plan code: the rate plan ID becomes -1 and the
            ' message plan string becomes "RACK".
            If cboPlanCode.SelectedValue <> -1 Then
                iRatePlanID = WindSurfer.GetDiscountCodeIDByPlanCodeID(CInt(cboPlanCode.SelectedValue))
            Else
                iRatePlanID = -1
            End If

            ' Nothing is written when either box fails to parse, but the form still closes. The
            ' start is raised to today and the end is raised to the start.
            If IsDate(Trim(txtDtFrom.Text)) = True Then
                m_StartDate = CDate(Trim(txtDtFrom.Text))
                If CDate(dtToday) > m_StartDate Then
                    m_StartDate = CDate(dtToday)
                End If

                If IsDate(Trim(txtDtTo.Text)) Then

                    m_EndDate = CDate(Trim(txtDtTo.Text))
                    If m_StartDate > m_EndDate Then
                        m_EndDate = m_StartDate
                    End If

                    If Trim(UCase(cboStatus.Text)) = m_sMsg_4_UC_OPEN Then
                        iCRSStatus = 0
                    Else
                        iCRSStatus = 3
                    End If


                    ' The device check runs only when the license flag is set. After a failed
                    ' check nothing is written and the form closes.
                    If Globals.LicenseKey.CRWindSurfer AndAlso Not Globals.DeviceServer.isDevActive("CRF", 15000) Then
                        MsgBox(m_sMsg_54_Could_not_Connect_to_WindSurfer_Device_, MsgBoxStyle.OkOnly, m_sMsg_14_Update_Failed)
                    Else

                        ' Only rows ticked through AfterEdit pass this filter. Clearing Sort makes
                        ' the view follow table order.
                        m_dv.RowStateFilter = DataViewRowState.CurrentRows
                        m_dv.RowFilter = "Selected <> 0"
                        m_dv.Sort = ""

                        For Each dv In m_dv
                            intSaleDate = m_StartDate
                            ' Counts days inclusively: a start on the 1st and an end on the 3rd
                            ' gives 3.
                            Dim iNumDays As Integer = Math.Abs(DateDiff(DateInterval.Day, CDate(m_EndDate), CDate(m_StartDate))) + 1

                            If cboPlanCode.SelectedValue = -1 Then
                                ' One range-wide message per room type comes before the per-day
                                ' loop. An empty result means nothing is sent.
                                strCRFStatus = WindSurfer.WI_PSTATUS_1Up(m_StartDate, m_EndDate, CInt(dv.Item("VM_RoomTypeID")), "RACK", Trim(UCase(cboStatus.Text)), iNumDays)
                            Else
                                strCRFStatus = WindSurfer.WI_PSTATUS_1Up(m_StartDate, m_EndDate, CInt(dv.Item("VM_RoomTypeID")), Trim(cboPlanCode.Text), Trim(UCase(cboStatus.Text)), iNumDays)
                            End If

                            If strCRFStatus <> "" Then
                                Globals.DeviceServer.sbSendWI(enFNCodesToWI.WisM_PSTATUS, strCRFStatus) 'CRF UPDATE
                            End If

                            ' Walks each day from start to end inclusive. The status write happens
                            ' every day, but the per-day message only when the status is open.
                            Do Until intSaleDate > m_EndDate

                                WindSurfer.UpdateWIAvailStatus(intSaleDate, dv.Item("VM_RoomTypeID"), iRatePlanID, iCRSStatus)
                                If iCRSStatus <= 0 Then
                                    Dim iNumNights As Integer = 1
                                    iSaleStatus = WindSurfer.GetAvailStatusByDate(intSaleDate, dv.Item("VM_RoomTypeID"), iRatePlanID)
                                    ' Only SOFT_CLOSE, MLOS and CTA set bUpdateCRF, so only they
                                    ' produce a single-day message. The other cases set a status
                                    ' string that is never sent. The night count stays 1 unless
                                    ' the case computes one.
                                    Select Case iSaleStatus
                                        Case 0
                                            strCRFStatus = "OPEN"
                                            bUpdateCRF = False
                                        Case 1
                                            strCRFStatus = "SOFT_CLOSE"
                                            iNumNights = WindSurfer.GetNumNightsSoftClose(intSaleDate, dv.Item("VM_RoomTypeID"), iRatePlanID)
                                            bUpdateCRF = True
                                        Case 2
                                            strCRFStatus = "CLOSE"
                                            iNumNights = WindSurfer.GetNumNightsClose(intSaleDate, dv.Item("VM_RoomTypeID"), iRatePlanID)
                                            bUpdateCRF = False
                                        Case 3
                                            strCRFStatus = "CLOSE"
                                            bUpdateCRF = False
                                        Case 4
                                            strCRFStatus = "MLOS"
                                            iNumNights = WindSurfer.GetNumNightsClose(intSaleDate, dv.Item("VM_RoomTypeID"), iRatePlanID)
                                            bUpdateCRF = True
                                        Case 5
                                            strCRFStatus = "CTA"
                                            iNumNights = 1
                                            bUpdateCRF = True
                                    End Select

                                    If bUpdateCRF = True Then
                                        ' Builds a one-day message with the computed night count
                                        ' and the same plan fallback as before.
                                        strCRFStatus = WindSurfer.WI_PSTATUS_1Up(intSaleDate, intSaleDate, CInt(dv.Item("VM_RoomTypeID")), If(cboPlanCode.SelectedValue = -1, "RACK", Trim(cboPlanCode.Text)), strCRFStatus, iNumNights) 'CRF UPDATE
                                        If strCRFStatus <> "" Then
                                            Globals.DeviceServer.sbSendWI(enFNCodesToWI.WisM_PSTATUS, strCRFStatus) 'CRF UPDATE 
                                        End If
                                    Else
                                        strCRFStatus = ""
                                    End If

                                    ' Resetting these values each day keeps an unmatched status
                                    ' value from reusing the previous day's flag and sending
                                    ' again.
                                    strCRFStatus = ""
                                    bUpdateCRF = False
                                    iSaleStatus = 0
                                End If

                                intSaleDate = intSaleDate.AddDays(1)
                            Loop
                        Next

                    End If

                End If
            End If

            ' The cursor is restored and the form closes whatever the outcome above.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
            Me.Close()

        End Sub

        Private Sub pbOK_MouseLeave(sender As System.Object, e As System.EventArgs) Handles pbOK.MouseLeave
            pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")

        End Sub

        Private Sub pbOK_MouseEnter(sender As System.Object, e As System.EventArgs) Handles pbOK.MouseEnter
            pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")

        End Sub

        ''' <summary>
        ''' Like pbStart_Click, but at Top 96 (end date). The calendar opens on the To date, then
        ''' the From date, then the accounting timestamp.
        ''' </summary>
        Private Sub pbEnd_Click(sender As System.Object, e As System.EventArgs) Handles pbEnd.Click
            Cal1.Top = 96
            Cal1.Left = 88

            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            If Cal1.Visible = True Then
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
        ''' Handles edits to column 1 only. It finds the table row by the hidden ID in column 0
        ''' rather than by grid position, so ticks stay correct after sorting. The RowFilter left
        ''' set here is replaced in pbOK_Click.
        ''' </summary>
        Private Sub grdTCRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILRT.AfterEdit

            If e.Col = 1 Then
                m_dv.RowStateFilter = DataViewRowState.CurrentRows
                m_dv.RowFilter = "WI_RoomTypeID=" & Me.grdILRT.Item(e.Row, 0)
                For Each dvWI As DataRowView In m_dv
                    dvWI.BeginEdit()
                    dvWI.Item("Selected") = CBool(grdILRT.Item(e.Row, 1))
                    dvWI.EndEdit()
                Next
            End If

        End Sub



        ''' <summary>
        ''' Rebuilding reloads the table, which clears every tick.
        ''' </summary>
        Private Sub cboPlanCode_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboPlanCode.SelectionChangeCommitted
            SetupGrid()
        End Sub
        ''' <summary>
        ''' Both date boxes swallow typed characters, so dates are normally entered through Cal1.
        ''' </summary>
        Private Sub txtDtFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDtFrom.KeyPress, txtDtTo.KeyPress
            e.Handled = True
        End Sub

    End Class
