' Lets the user push an open or restricted availability status for chosen room types over a date
' range, both to the InnLink device and to the stored availability records. Callers set StartDate,
' EndDate and StartingPlanCodeID before showing the form. Load then clamps the dates, fills the
' plan code list and builds the room type grid. One calendar serves both date boxes, and each date
' pick or plan code change rebuilds the grid, which clears every tick. Ticking APPLY writes the
' Selected column of the grid's backing table, and the OK handler filters on that column to choose
' which room types to send.
Option Compare Text

Public Class frm_ILAvailStatus
    Inherits System.Windows.Forms.Form

    Private m_bLoading As Boolean
    ''' <summary>
    ''' Backing table for the grid, fetched again on every SetupGrid call. Its Selected column holds
    ''' the APPLY ticks, so each reload drops them.
    ''' </summary>
    Private m_dtRT As New DataTable
    Private marrPlanCode As ArrayList
    Private marrRoomType As ArrayList
    Private m_StartDate As Date
    Private m_EndDate As Date
    ''' <summary>
    ''' View over m_dtRT that both AfterEdit and pbOK_Click reuse. Each sets its own RowFilter, and
    ''' the filter AfterEdit leaves behind stays until OK replaces it.
    ''' </summary>
    Private m_dv As DataView
    Private m_aCmdList As New ArrayList()
    Private m_StartPlanCodeID As Integer

    ''' <summary>
    ''' The OPEN text is compared with the chosen status. The SOFT_CLOSE, CLOSE, MLOS and CTA texts
    ''' are the status words sent in per-day PSTATUS commands.
    ''' </summary>
    Public m_sMsg_Could_not_Connect_to_InnL As String = "Could not Connect to InnLink Device, Update Aborted!"
    Public m_sMsg_Update_Failed As String = "Update Failed!"
    Public m_sMsg_OPEN As String = "OPEN"
    Public m_sMsg_SOFT_CLOSE As String = "SOFT_CLOSE"
    Public m_sMsg_CLOSE As String = "CLOSE"
    Public m_sMsg_MLOS As String = "MLOS"
    Public m_sMsg_CTA As String = "CTA"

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
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Call BelroVan.Business.Globals.Translate.TranslateForm(Me)

    End Sub


    ''' <summary>
    ''' Read only in Load, where it preselects the plan code combo, so it must be set before the
    ''' form is shown.
    ''' </summary>
    Public Property StartingPlanCodeID() As Integer

        Get
            Return m_StartPlanCodeID
        End Get

        Set(ByVal value As Integer)
            m_StartPlanCodeID = value
        End Set

    End Property

    Public Property StartDate() As Date
        Get
            Return m_StartDate
        End Get
        Set(ByVal Value As Date)
            ' Value.Date drops the time part, so Load's comparison with today counts whole days.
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


    Private Sub pbStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbStart.Click
        ' A Top of 56 marks the calendar as serving the start box. Cal1_DateChanged reads
        ' Location.Y to pick which box to fill, so this value must match its Case.
        Cal1.Top = 56
        Cal1.Left = 88

        ' Toggles, so a second click on the same button hides the calendar again.
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled

        If Cal1.Visible = True Then
            Cal1.BringToFront()

            If IsDate(Trim(txtDtFrom.Text)) Then
                Cal1.SetDate(Trim(txtDtFrom.Text))
            Else
                Cal1.SetDate(Business.Utility.AccountingTimeStamp())
            End If

            Cal1.BringToFront()
        End If

    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        ' The shared calendar's vertical position says which date box opened it: 56 for the start
        ' box, 96 for the end box.
        Select Case Cal1.Location.Y
            Case 56
                txtDtFrom.Text = e.Start.ToShortDateString()
                m_StartDate = txtDtFrom.Text
            Case 96
                txtDtTo.Text = e.End.ToShortDateString()
                m_EndDate = txtDtTo.Text
        End Select

        Cal1.Visible = False
        Cal1.Enabled = False
        Cal1.SendToBack()

        ' Rebuilding the grid after every pick clears all APPLY ticks.
        SetupGrid()
    End Sub

    Private Sub frm_ILAvailStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        m_bLoading = True

        Dim dtToday As Date = Business.Utility.AccountingTimeStamp.Date

        ' If neither date was set, both keep Date's default minimum value. The window then becomes
        ' today through today plus 13 days, which is 14 days inclusive.
        If m_StartDate < dtToday Then m_StartDate = dtToday
        If m_EndDate < dtToday Then m_EndDate = m_StartDate.AddDays(13)

        txtDtFrom.Text = m_StartDate.ToShortDateString()
        txtDtTo.Text = m_EndDate.ToShortDateString()

        SetupComboBox()

        cboStatus.SelectedIndex = 0
        cboPlanCode.SelectedValue = m_StartPlanCodeID

        SetupGrid()

        m_bLoading = False
    End Sub

    Private Sub SetupComboBox()

        marrRoomType = Business.Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        ' The blank entry with ID 0 becomes part of the column 2 data map, so a room type ID of 0
        ' shows as blank.
        marrRoomType.Insert(0, New Business.ComboArray("", 0))

        ' Lists only plan codes flagged UpdateCRSStatus=1, ordered by PlanCode.
        marrPlanCode = Business.Utility.BuildComboArray("IL_PlanCode", "PlanCode", "IL_PlanCodeID", "", "", "UpdateCRSStatus=1", "PlanCode", True)
        cboPlanCode.DataSource = marrPlanCode
        cboPlanCode.DisplayMember = "Description"
        cboPlanCode.ValueMember = "ID"
        AddHandler cboPlanCode.KeyDown, AddressOf Business.Utility.ComboKeyDown
    End Sub

    Private Sub SetupGrid()
        Dim i As Integer
        Dim dict As New Specialized.ListDictionary

        grdILRT.Clear()
        grdILRT.Rows.Count = 1

        ' A fresh table on each call discards the Selected state held in the previous one.
        m_dtRT = Business.InnLink.RoomTypeSelectGrid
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
        ' Row 0 is the fixed header row, so data starts at grid row 1.
        grdILRT(0, 1) = "APPLY"
        grdILRT(0, 2) = "VM RT"
        grdILRT(0, 3) = "TC RT"
        grdILRT(0, 4) = "AMENITY"

        Call PaintGrid(grdILRT, 0, 1, 0, grdILRT.Cols.Count - 1, -1, -1, -1, -1)

        ' Sorting reorders only the grid rows. AfterEdit finds the table row through the hidden ID
        ' in column 0, not by grid position.
        grdILRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdILRT.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.is3d

        i = 0
        grdILRT.Cols(0).DataType = GetType(System.Int32)
        grdILRT.Cols(1).DataType = GetType(System.Boolean)
        grdILRT.Cols(2).DataType = GetType(System.Int32)
        grdILRT.Cols(3).DataType = GetType(System.String)
        grdILRT.Cols(4).DataType = GetType(System.String)

        While i < m_dtRT.Rows.Count
            grdILRT.Rows.Add()
            ' Column 0 keeps IL_RoomTypeID hidden so that AfterEdit can map a grid row back to its
            ' table row.
            grdILRT(i + 1, 0) = CType(m_dtRT.Rows(i)("IL_RoomTypeID"), Integer)
            grdILRT(i + 1, 1) = False
            grdILRT(i + 1, 2) = CType(m_dtRT.Rows(i)("VM_RoomTypeID"), Integer)
            grdILRT(i + 1, 3) = CType(m_dtRT.Rows(i)("IL_RoomType"), String)
            grdILRT(i + 1, 4) = CType(m_dtRT.Rows(i)("RoomQualifier"), String)
            i += 1
        End While

        ' Rows.Add in the loop grows the grid past the count set earlier. This trims it back to
        ' the header plus one row per table row.
        grdILRT.Rows.Count = i + 1

        Dim ra As Business.ComboArray
        For Each ra In marrRoomType
            dict.Add(CType(ra.ID, Object), CType(Trim(ra.Description), Object))
        Next

        ' Shows VM_RoomTypeID values as trimmed room type names.
        grdILRT.Cols(2).DataMap = dict
        grdILRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        Me.Close()

    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' Swaps the button image on hover; MouseEnter sets the other variant.
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Dim colRR As DataRowView
        ' The round trip through a short date string strips the time, leaving today's date at
        ' midnight.
        Dim dtToday As Date = Business.Utility.AccountingTimeStamp.ToShortDateString()
        Dim Dt, iAv1, iDcId As Integer
        Dim sCmd, sStatus As String
        Dim bCmd As Boolean
        Dim adddays, iNights As Integer
        Dim itcDate As Date

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' A plan code value of -1 means no plan code. Commands then carry "RACK" and the discount
        ' code ID is -1.
        If cboPlanCode.SelectedValue <> -1 Then
            iDcId = Business.InnLink.GetDiscountCodeIDByPlanCodeID(cboPlanCode.SelectedValue)
        Else
            iDcId = -1
        End If

        If IsDate(Trim(txtDtFrom.Text)) Then

            m_StartDate = Trim(txtDtFrom.Text)
            If dtToday > m_StartDate Then m_StartDate = dtToday

            If IsDate(Trim(txtDtTo.Text)) Then
                m_EndDate = Trim(txtDtTo.Text)
                ' Clamps the range so that start is no earlier than today and end is no earlier
                ' than start.
                If m_StartDate > m_EndDate Then m_EndDate = m_StartDate   'Reset

                ' Any status other than OPEN is stored as 3. Option Compare Text already makes
                ' this comparison case-insensitive.
                If Trim(UCase(cboStatus.Text)) = m_sMsg_OPEN Then
                    iAv1 = 0
                Else
                    iAv1 = 3
                End If

                ' The device is checked only when the licence flag is set. On failure nothing is
                ' sent or stored, but the form still closes.
                If Business.Globals.LicenseKey.CRInnLink AndAlso Not Business.Globals.DeviceServer.isDevActive("CRI", 15000) Then
                    MsgBox(m_sMsg_Could_not_Connect_to_InnL, , m_sMsg_Update_Failed)
                Else

                    ' Replaces the ID filter that AfterEdit may have left, keeps only ticked rows
                    ' and clears any sort.
                    m_dv.RowStateFilter = DataViewRowState.CurrentRows
                    m_dv.RowFilter = "Selected <> 0"
                    m_dv.Sort = ""  'Clear Sorting.
                    For Each colRR In m_dv

                        itcDate = m_StartDate
                        ' Inclusive day count. For example, with start day 1 and end day 3,
                        ' DateDiff gives -2, Abs gives 2, and adding 1 gives 3 nights.
                        iNights = Math.Abs(DateDiff(DateInterval.Day, m_EndDate, m_StartDate)) + 1

                        If cboPlanCode.SelectedValue = -1 Then
                            ' One command covers the whole range with the chosen status for this
                            ' room type.
                            sCmd = Business.InnLink.IL_PSTATUS_1Up(m_StartDate, m_EndDate, CInt(colRR("VM_RoomTypeID")), "RACK", Trim(UCase(cboStatus.Text)), iNights)
                        Else
                            sCmd = Business.InnLink.IL_PSTATUS_1Up(m_StartDate, m_EndDate, CInt(colRR("VM_RoomTypeID")), Trim(cboPlanCode.Text), Trim(UCase(cboStatus.Text)), iNights)
                        End If

                        If sCmd <> "" Then
                            Business.Globals.DeviceServer.sbSendIL(Business.enFNCodesToIL.PSTATUS, sCmd)
                        End If

                        Do While itcDate <= m_EndDate

                            ' Stores the status for each day in the range, one day at a time.
                            Call Business.InnLink.UpdateILAvailStatus(itcDate, colRR("VM_RoomTypeID"), iDcId, iAv1)

                            ' Only for OPEN (iAv1 of 0): reads back the day's status after the
                            ' update. For SOFT_CLOSE, MLOS and CTA it sends a one-day command
                            ' carrying that restriction.
                            If iAv1 <= 0 Then
                                adddays = 1

                                Dt = Business.InnLink.GetAvailStatusByDate(itcDate, colRR("VM_RoomTypeID"), iDcId)

                                ' Codes 0, 2 and 3 send nothing. Any other code also sends
                                ' nothing, because bCmd was reset to False at the end of the
                                ' previous pass.
                                Select Case Dt
                                    Case 0 'OPEN
                                        sStatus = m_sMsg_OPEN
                                        bCmd = False
                                    Case 1 'SOFT_CLOSE a.k.a LoS
                                        sStatus = m_sMsg_SOFT_CLOSE
                                        adddays = Business.InnLink.GetNumNightsSoftClose(itcDate, colRR("VM_RoomTypeID"), iDcId)
                                        bCmd = True
                                    Case 2 'CLOSE a.k.a SC xxx
                                        sStatus = m_sMsg_CLOSE
                                        adddays = Business.InnLink.GetNumNightsClose(itcDate, colRR("VM_RoomTypeID"), iDcId)
                                        bCmd = False
                                    Case 3 'Always Closed
                                        sStatus = m_sMsg_CLOSE
                                        bCmd = False
                                    Case 4 'MLOS rule 1-4
                                        sStatus = m_sMsg_MLOS
                                        adddays = Business.InnLink.GetNumNightsClose(itcDate, colRR("VM_RoomTypeID"), iDcId)
                                        bCmd = True
                                    Case 5 'Always Leadtime/CTA
                                        sStatus = m_sMsg_CTA
                                        adddays = 1
                                        bCmd = True
                                End Select

                                If bCmd = True Then
                                    ' adddays is sent only as the night count. itcDate still
                                    ' advances one day per pass, so following days are checked and
                                    ' may send their own commands.
                                    sCmd = Business.InnLink.IL_PSTATUS_1Up(itcDate, itcDate, CInt(colRR("VM_RoomTypeID")), IIf(cboPlanCode.SelectedValue = -1, "RACK", Trim(cboPlanCode.Text)), sStatus, adddays)
                                    If sCmd <> "" Then
                                        Business.Globals.DeviceServer.sbSendIL(Business.enFNCodesToIL.PSTATUS, sCmd)
                                    End If
                                Else
                                    sCmd = ""
                                End If

                                sCmd = ""
                                bCmd = False
                                Dt = 0
                            End If

                            itcDate = itcDate.AddDays(1)
                        Loop
                    Next
                End If
            End If
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

        ' Closes in every path, including invalid dates and a failed device check.
        Me.Close()
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    Private Sub pbEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbEnd.Click
        ' A Top of 96 marks the calendar as serving the end box.
        Cal1.Top = 96
        Cal1.Left = 88

        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled

        If Cal1.Visible = True Then
            Cal1.BringToFront()

            ' Seeds from the end date, else from the start date, else from the accounting
            ' timestamp.
            If IsDate(Trim(txtDtTo.Text)) Then
                Cal1.SetDate(Trim(txtDtTo.Text))
            ElseIf IsDate(Trim(txtDtFrom.Text)) Then
                Cal1.SetDate(Trim(txtDtFrom.Text))
            Else
                Cal1.SetDate(Business.Utility.AccountingTimeStamp())
            End If

            Cal1.BringToFront()
        End If
    End Sub

    Private Sub grdTCRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILRT.AfterEdit
        Dim colRR As DataRowView

        ' Only edits to the APPLY column are copied to the table. The RowFilter set here stays in
        ' place until OK resets it.
        If e.Col = 1 Then
            m_dv.RowStateFilter = DataViewRowState.CurrentRows
            ' Matches by ID rather than by grid row, so sorting the grid does not break the
            ' mapping. If an ID repeats, every matching row gets the tick.
            m_dv.RowFilter = "IL_RoomTypeID=" & grdILRT(e.Row, 0)

            For Each colRR In m_dv
                With colRR
                    .BeginEdit()
                    colRR("Selected") = CBool(grdILRT(e.Row, 1))
                    .EndEdit()
                End With
            Next
        End If
    End Sub

    Private Sub cboPlanCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPlanCode.SelectionChangeCommitted
        ' Changing the plan code rebuilds the grid and clears all ticks.
        SetupGrid()
    End Sub

    Private Sub txtDtFrom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtTo.KeyPress, txtDtFrom.KeyPress
        ' Swallows every key, so the date boxes change only through the calendar or code.
        e.Handled = True
    End Sub

End Class
