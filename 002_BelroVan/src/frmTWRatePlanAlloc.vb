' Collects a date range, a set of room types, a set of plan codes and an optional allocation
' count, checks them, and leaves the results in public fields before closing with OK. On load the
' dates are clamped, the OB flag is read, and two grids are filled from two DataTables. Each
' table's Selected column holds the real selection. The grids' AfterEdit handlers and the
' select-all checkbox write checkbox changes into those tables through the DataViews m_dv and
' m_dvPc. The OK handler then filters those same views down to the selected rows and publishes
' them.
Option Compare Text
Imports System.Collections.Specialized
Imports BelroVan.Business

Public Class frmTWRatePlanAlloc
    Inherits System.Windows.Forms.Form

    'messages 
    Public m_sMsg_Enter_valid_numeric_alloc As String = "Enter valid numeric allocation number."
    Public m_sMsg_Could_not_Connect_to_Two As String = "Could not Connect to Two Way Device, Update Aborted!"
    Public m_sMsg_Update_Failed As String = "Update Failed!"
    Public m_sMsg_Select_from_Room_Type_and As String = "Select from Room Type and Code Plan"
    Public m_sMsg_Allocation_number_entered As String = "Allocation number entered exceeds of the room type selected"
    Public m_sMsg_Enter_valid_date As String = "Enter a valid date."

    ''' <summary>
    ''' Also used as the column name when the over-allocation message looks up the room type's name,
    ''' so its value must stay equal to the RoomType column of m_dtRT.
    ''' </summary>
    Public m_sMsg_RoomType As String = "RoomType"
    Public m_sMsg_APPLY As String = "APPLY"
    Public m_sMsg_VM_RT As String = "VM RT"
    Public m_sMsg_BW_RT As String = "BW RT"
    Public m_sMsg_AMENITY As String = "AMENITY"

    Public m_sMsg_MAX_ALLOC As String = "MAX ALLOC"
    Public m_sMsg_PLAN_CODE As String = "PLAN CODE"
    Public m_sMsg_UnSelect_All_Room_Types As String = "UnSelect All Room Types"
    Public m_sMsg_Select_All_Room_Types As String = "Select All Room Types"
    'end of message


    Private m_bLoading As Boolean
    ''' <summary>
    ''' Room-type rows loaded by SetupGrid; its Selected column, not the grid, decides which rows
    ''' pbOK_Click returns.
    ''' </summary>
    Private m_dtRT As New DataTable
    ''' <summary>
    ''' Plan-code rows with the same Selected column; grdPlanCode_AfterEdit repaints the whole grid
    ''' from this table after each edit.
    ''' </summary>
    Private m_dtPC As New DataTable
    Private marrRoomType As ArrayList
    Private m_StartDate As Date
    Private m_EndDate As Date
    ''' <summary>
    ''' Every selection handler changes the RowFilter of this view and of m_dvPc, so each one sets
    ''' its own filter before looping instead of relying on what was left behind.
    ''' </summary>
    Private m_dv As DataView
    Private m_dvPc As DataView
    Private m_aCmdList As New ArrayList
    Private m_StartPlanCodeID As Integer
    ''' <summary>
    ''' Accounting date, used as the earliest allowed start date.
    ''' </summary>
    Private m_AuditDate As Date
    ''' <summary>
    ''' Limits the plan-code list to OB only when the BestWestern2 licence is on and OB is enabled;
    ''' it must be set before the form loads.
    ''' </summary>
    Private m_OB_Only As Boolean = False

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
    Public Property StartDate() As Date
        Get
            Return m_StartDate
        End Get
        Set(ByVal Value As Date)
            ' The time part is dropped, so the day comparisons with the audit date in Load work on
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
    Public Property OB_Only() As Boolean
        Get
            Return m_OB_Only
        End Get
        Set(ByVal Value As Boolean)
            m_OB_Only = Value
        End Set
    End Property
    Private Sub pbStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbStart.Click
        ' Cal1 serves both date fields; Top 56 marks it as picking the start date, and
        ' Cal1_DateChanged reads that position back.
        Cal1.Top = 56
        Cal1.Left = 88
        ' Visibility toggles rather than being set, so a second click on either date button hides
        ' the calendar.
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled
        If Cal1.Visible Then
            Cal1.BringToFront()
            If IsDate(Trim(txtDtFrom.Text)) Then
                Cal1.SetDate(CDate(Trim(txtDtFrom.Text)))
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp)
            End If
            Cal1.BringToFront()
        End If
    End Sub
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        ' The Y position left by pbStart_Click (56) or pbEnd_Click (96) chooses which text box
        ' gets the picked date.
        Select Case Cal1.Location.Y
            Case 56
                txtDtFrom.Text = e.Start.ToShortDateString
            Case 96
                txtDtTo.Text = e.End.ToShortDateString
        End Select
        ' Both dates are re-read and clamped whichever field was picked. With an audit date of the
        ' 10th, picking the 8th as start shows the 10th, and an end of the 9th is then raised to
        ' the 10th.
        If IsDate(Trim(txtDtFrom.Text)) Then m_StartDate = CDate(Trim(txtDtFrom.Text))
        If m_AuditDate > m_StartDate Then
            m_StartDate = m_AuditDate
        End If
        If IsDate(Trim(txtDtTo.Text)) Then m_EndDate = CDate(Trim(txtDtTo.Text))
        If m_StartDate > m_EndDate Then
            m_EndDate = m_StartDate
        End If
        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString
        Cal1.Visible = False
        Cal1.Enabled = False
        Cal1.SendToBack()
    End Sub
    Private Sub frmTWRatePlanAlloc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bLoading = True
        m_AuditDate = Utility.AccountingTimeStamp.Date
        ' An unset StartDate (Date.MinValue) also lands here. With an audit date of the 10th,
        ' start becomes the 10th and, if the end is also early, end becomes the 23rd, a 14-day
        ' window.
        If m_StartDate < m_AuditDate Then m_StartDate = m_AuditDate
        If m_EndDate < m_AuditDate Then m_EndDate = m_StartDate.AddDays(13)
        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString
        Try
            ' A missing row or a failed query raises an exception that is swallowed, leaving OB
            ' disabled.
            mblnOB_Enabled = CBool(Globals.SQLServer.ExecSQLReturnDT("Select OB_Enabled From DeviceInterface_CR Where DEVID=14", "NewTable").Rows(0).Item(0))
        Catch ex As Exception

        End Try
        ' SetupComboBox must run first because SetupGrid builds the VM RT column's display map
        ' from marrRoomType.
        Call SetupComboBox()
        Call SetupGrid()
        m_bLoading = False
    End Sub
    Private Sub SetupComboBox()
        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        ' The blank entry with ID 0 gives rows with no room-type match an empty label in the
        ' display map.
        marrRoomType.Insert(0, New ComboArray("", 0))
    End Sub
    Private Sub SetupGrid()
        Dim iRow As Integer
        Dim dctUserStatus As New ListDictionary
        Dim dctSecurityGroup As New ListDictionary
        Dim sSQL As String = ""
        grdTWRT.Clear()
        grdTWRT.Rows.Count = 1
        ' Only room types that are linked to a TW room type and counted in occupancy are listed;
        ' Total comes from the room-count function and is later the ceiling for the allocation
        ' number.
        sSQL += " SELECT TWR.TW_RoomTypeID, "
        sSQL += "        RTC.RoomTypeID as VM_RoomTypeID, "
        sSQL += "        CAST(0 AS BIT) AS Selected, "
        sSQL += "        TWR.TW_RoomType, "
        sSQL += "        TWR.RoomQualifier, "
        sSQL += "        RTC.RoomType, "
        sSQL += "        RC_RT.Total "
        sSQL += " FROM RoomTypeConfig RTC "
        sSQL += " INNER JOIN TW_RoomType TWR ON TWR.VM_RoomTypeID = RTC.RoomTypeID "
        sSQL += " INNER JOIN dbo.udf_VM_RoomCountByRT(Null) RC_RT ON RC_RT.RoomTypeID = RTC.RoomTypeID "
        sSQL += " WHERE RTC.IncludeInOcc = 1 "
        sSQL += " Order by RoomType "
        m_dtRT = Globals.SQLServer.ExecSQLReturnDT(sSQL, "NewTable")
        ' With the BestWestern2 licence and OB enabled, OB is listed either alone (OB_Only) or
        ' alongside the active CRS-status plan codes; otherwise only active CRS-status codes
        ' appear.
        If Globals.LicenseKey.CRBestWestern2 Then
            If mblnOB_Enabled Then
                sSQL = ""
                sSQL += " Select	TW_PlanCodeID, CAST(0 AS BIT) AS Selected, PlanCode "
                sSQL += " From TW_PlanCode "
                If m_OB_Only Then
                    sSQL += " WHERE	PlanCode='OB' Order By PlanCode"
                Else
                    ' SQL evaluates AND before OR, so OB is included even when it is inactive or
                    ' has no CRS status.
                    sSQL += " WHERE	UpdateCRSStatus = 1 And Active = 1  OR PlanCode='OB' Order By PlanCode"
                End If
            Else
                sSQL = ""
                sSQL += " Select	TW_PlanCodeID, CAST(0 AS BIT) AS Selected, PlanCode "
                sSQL += " From TW_PlanCode "
                sSQL += " WHERE	UpdateCRSStatus = 1 And Active = 1 Order By PlanCode"
            End If
        Else
            sSQL = ""
            sSQL += " Select	TW_PlanCodeID, CAST(0 AS BIT) AS Selected, PlanCode "
            sSQL += " From TW_PlanCode "
            sSQL += " WHERE	UpdateCRSStatus = 1 And Active = 1 Order By PlanCode"
        End If
        m_dtPC = Globals.SQLServer.ExecSQLReturnDT(sSQL, "NewTable")
        m_dv = New DataView(m_dtRT)
        m_dvPc = New DataView(m_dtPC)

        'setup plancode grid
        grdPlanCode.Clear()
        grdPlanCode.Rows.Count = 1
        grdPlanCode.Cols.Count = 3
        grdPlanCode.Rows.Count = m_dtPC.Rows.Count + 1
        With grdPlanCode
            .Cols(0).AllowEditing = False
            .Cols(0).Visible = False
            .Cols(1).AllowEditing = True
            .Cols(1).Visible = True
            .Cols(2).AllowEditing = False
            .Cols(2).Visible = True
            .Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        End With
        grdPlanCode.Cols(1).Width = 70
        grdPlanCode.Cols(2).Width = 100
        grdPlanCode(0, 1) = m_sMsg_APPLY
        grdPlanCode(0, 2) = m_sMsg_PLAN_CODE
        Call PaintGrid(grdPlanCode, 0, 1, 0, grdPlanCode.Cols.Count - 1, -1, -1, -1, -1)
        grdPlanCode.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdPlanCode.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Middle
        'For sorting purpose, we need to set correct datatype
        grdPlanCode.Cols(0).DataType = GetType(System.Int32)
        grdPlanCode.Cols(1).DataType = GetType(System.Boolean)
        grdPlanCode.Cols(2).DataType = GetType(System.String)
        For iRow = 0 To m_dtPC.Rows.Count - 1
            grdPlanCode.Rows.Add()
            ' The hidden column 0 keeps the table ID, which the AfterEdit handlers use to find the
            ' table row regardless of how the grid is sorted.
            grdPlanCode(iRow + 1, 0) = CInt(m_dtPC.Rows(iRow)("TW_PlanCodeID"))
            grdPlanCode(iRow + 1, 1) = False
            grdPlanCode(iRow + 1, 2) = CStr(m_dtPC.Rows(iRow)("PlanCode"))
        Next
        grdPlanCode.Rows.Count = iRow + 1

        'setup the grid
        grdTWRT.Cols.Count = 6
        grdTWRT.Rows.Count = m_dtRT.Rows.Count + 1
        With grdTWRT
            .Cols(0).AllowEditing = False
            .Cols(0).Visible = False
            .Cols(1).AllowEditing = True
            .Cols(1).Visible = True
            .Cols(2).AllowEditing = False
            .Cols(3).AllowEditing = False
            .Cols(4).AllowEditing = False
            .Cols(5).AllowEditing = False
            .Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

        End With



        grdTWRT.Cols(1).Width = 60
        grdTWRT.Cols(2).Width = 60
        grdTWRT.Cols(3).Width = 60
        grdTWRT.Cols(4).Width = 70
        grdTWRT.Cols(5).Width = 90

        grdTWRT(0, 1) = m_sMsg_APPLY
        grdTWRT(0, 2) = m_sMsg_VM_RT
        grdTWRT(0, 3) = m_sMsg_BW_RT
        grdTWRT(0, 4) = m_sMsg_AMENITY
        grdTWRT(0, 5) = m_sMsg_MAX_ALLOC

        Call PaintGrid(grdTWRT, 0, 1, 0, grdTWRT.Cols.Count - 1, -1, -1, -1, -1)
        grdTWRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdTWRT.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Middle
        ' iRow is reset only for clarity; the For loop below reassigns it, and when there are no
        ' rows it ends at 0 so the grid keeps just its header.
        iRow = 0

        'For sorting purpose, we need to set correct datatype
        grdTWRT.Cols(0).DataType = GetType(System.Int32)
        grdTWRT.Cols(1).DataType = GetType(System.Boolean)
        grdTWRT.Cols(2).DataType = GetType(System.Int32)
        grdTWRT.Cols(3).DataType = GetType(System.String)
        grdTWRT.Cols(4).DataType = GetType(System.String)
        grdTWRT.Cols(5).DataType = GetType(System.Int32)

        For iRow = 0 To m_dtRT.Rows.Count - 1
            grdTWRT.Rows.Add()
            grdTWRT(iRow + 1, 0) = CInt(m_dtRT.Rows(iRow)("TW_RoomTypeID"))
            grdTWRT(iRow + 1, 1) = False
            grdTWRT(iRow + 1, 2) = CInt(m_dtRT.Rows(iRow)("VM_RoomTypeID"))
            grdTWRT(iRow + 1, 3) = CStr(m_dtRT.Rows(iRow)("TW_RoomType"))
            grdTWRT(iRow + 1, 4) = CStr(m_dtRT.Rows(iRow)("RoomQualifier"))
            ' MAX ALLOC shows the room count, which pbOK_Click uses to reject larger allocations.
            grdTWRT(iRow + 1, 5) = CStr(m_dtRT.Rows(iRow)("Total"))
        Next
        grdTWRT.Rows.Count = iRow + 1

        'setup room type descriptions
        For Each oArray As ComboArray In marrRoomType
            ' Maps each room-type ID to its trimmed description so the VM RT column shows names
            ' while holding IDs.
            dctUserStatus.Add(oArray.ID, Trim(oArray.Description))
        Next
        grdTWRT.Cols(2).DataMap = dctUserStatus
        grdTWRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdTWRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
    End Sub
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub
    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Public dvPlanCode As DataView
    Public dvRoomType As DataView
    Public dStartDate As Date
    Public iDiff As Integer
    Public iAlloc As Integer
    ''' <summary>
    ''' Validation runs in this order: dates, allocation format, device connection, at least one
    ''' room type and one plan code, then allocation against each room count. Any failure shows a
    ''' message and leaves the form open; success fills the public result fields and returns OK.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Dim frmTW As New frmSetTWPCOverride
        Cursor.Current = Cursors.WaitCursor
        m_AuditDate = Utility.AccountingTimeStamp.Date
        Dim odrv As DataRowView

        If IsDate(Trim(txtDtFrom.Text)) Then
            m_StartDate = CDate(Trim(txtDtFrom.Text))
            ' The same clamps as the calendar path are reapplied because the text boxes can be
            ' typed into directly.
            If m_AuditDate > m_StartDate Then
                m_StartDate = m_AuditDate
            End If
            If IsDate(Trim(txtDtTo.Text)) Then
                m_EndDate = CDate(Trim(txtDtTo.Text))
                If m_StartDate > m_EndDate Then
                    m_EndDate = m_StartDate
                End If
                ' A blank allocation skips these checks and later becomes -1.
                If Len(txtAllocation.Text) > 0 Then
                    If Not IsNumeric(txtAllocation.Text) Then
                        MsgBox(m_sMsg_Enter_valid_numeric_alloc)
                        Return
                    Else
                        ' When OB is enabled and selected, zero is accepted; otherwise the minimum
                        ' is 1. For example, "0" passes with OB checked and is rejected without
                        ' it. CInt rounds decimals, so "2.7" is taken as 3.
                        If (mblnOB_Enabled AndAlso mblnOB_Selected AndAlso CInt(txtAllocation.Text) < 0) OrElse
                           (Not mblnOB_Enabled OrElse Not mblnOB_Selected) AndAlso CInt(txtAllocation.Text) < 1 Then
                            MsgBox(m_sMsg_Enter_valid_numeric_alloc)
                            Return
                        End If
                    End If
                End If

                ' With the BestWestern2 licence, the CR2 device must answer before anything is
                ' returned.
                If Globals.LicenseKey.CRBestWestern2 AndAlso Not Globals.DeviceServer.isDevActive("CR2", 15000) Then
                    MsgBox(m_sMsg_Could_not_Connect_to_Two, MsgBoxStyle.OkOnly, m_sMsg_Update_Failed)
                    Exit Sub
                Else
                    ' These filters leave both views showing only checked rows, and they are the
                    ' views handed back below.
                    m_dvPc.RowStateFilter = DataViewRowState.CurrentRows
                    m_dvPc.RowFilter = "Selected <> 0"
                    m_dvPc.Sort = ""

                    m_dv.RowStateFilter = DataViewRowState.CurrentRows
                    m_dv.RowFilter = "Selected <> 0"
                    m_dv.Sort = ""

                    ' Both lists need at least one checked row.
                    If m_dv.Count = 0 OrElse m_dvPc.Count = 0 Then
                        MsgBox(m_sMsg_Select_from_Room_Type_and)
                        Exit Sub
                    End If


                    If Len(txtAllocation.Text) > 0 Then
                        For Each odrv In m_dv
                            ' Each selected room type must have at least as many rooms as the
                            ' allocation. Entering 15 with a room type whose Total is 12 stops
                            ' here and names that room type.
                            If odrv.Item("Total") < CInt(txtAllocation.Text) Then
                                MsgBox(m_sMsg_Allocation_number_entered & " (" & odrv.Item(m_sMsg_RoomType) & ")")
                                Exit Sub
                            End If
                        Next
                    End If

                    ' The live views are published, so they still carry the Selected filter set
                    ' above.
                    Me.dvPlanCode = m_dvPc
                    Me.dvRoomType = m_dv


                    Me.dStartDate = m_StartDate
                    ' End is never before start at this point, so this is end minus start. For
                    ' example, the 10th to the 23rd gives 13.
                    iDiff = Math.Abs(DateDiff(DateInterval.Day, m_EndDate, m_StartDate))


                    If Len(txtAllocation.Text) > 0 Then
                        If IsNumeric(txtAllocation.Text) Then
                            iAlloc = CInt(txtAllocation.Text)
                        Else
                            ' -1 means no allocation was entered.
                            iAlloc = -1
                        End If
                    Else
                        iAlloc = -1
                    End If
                End If
            Else
                MsgBox(m_sMsg_Enter_valid_date)
                Exit Sub
            End If
        Else
            MsgBox(m_sMsg_Enter_valid_date)
            Exit Sub
        End If

        Cursor.Current = Cursors.Arrow
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()

    End Sub
    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub
    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub
    Private Sub pbEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbEnd.Click
        ' Top 96 tells Cal1_DateChanged to fill the end date.
        Cal1.Top = 96
        Cal1.Left = 88
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled
        If Cal1.Visible Then
            Cal1.BringToFront()
            ' The calendar is seeded from the end date, else the start date, else the accounting
            ' timestamp.
            If IsDate(Trim(txtDtTo.Text)) Then
                Cal1.SetDate(CDate(Trim(txtDtTo.Text)))
            ElseIf IsDate(Trim(txtDtFrom.Text)) Then
                Cal1.SetDate(CDate(Trim(txtDtFrom.Text)))
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp)
            End If
            Cal1.BringToFront()
        End If

    End Sub

    Private Sub grdTWRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTWRT.AfterEdit
        ' Only the APPLY checkbox column is copied into the table, keyed by the TW_RoomTypeID in
        ' hidden column 0.
        If e.Col = 1 Then
            m_dv.RowStateFilter = DataViewRowState.CurrentRows
            m_dv.RowFilter = "TW_RoomTypeID=" & grdTWRT(e.Row, 0)
            For Each oDRV As DataRowView In m_dv
                oDRV.BeginEdit()
                oDRV.Item("Selected") = grdTWRT.GetCellCheck(e.Row, 1) = C1.Win.C1FlexGrid.CheckEnum.Checked
                oDRV.EndEdit()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Field initializers run at construction, so this is already False before Load reads the
    ''' device setting.
    ''' </summary>
    Dim mblnOB_Enabled As Boolean = False
    ''' <summary>
    ''' True while the OB plan code is checked; pbOK_Click uses it to allow a zero allocation.
    ''' </summary>
    Dim mblnOB_Selected As Boolean = False
    ''' <summary>
    ''' Keeps OB exclusive. Checking OB clears every other plan code, and checking any other code
    ''' clears OB. The clicked row is then written to the table and the grid is redrawn from it.
    ''' </summary>
    Private Sub grdPlanCode_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPlanCode.AfterEdit
        Dim i As Integer
        If e.Col = 1 Then
            ' Option Compare Text makes this comparison case-insensitive, so "ob" also counts as
            ' OB.
            If grdPlanCode(e.Row, 2) = "OB" Then
                If grdPlanCode.GetCellCheck(e.Row, 1) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                    m_dvPc.RowStateFilter = DataViewRowState.CurrentRows
                    ' Clears all other plan codes in the table; the grid shows this after the
                    ' repaint below.
                    m_dvPc.RowFilter = "TW_PlanCodeID<>" & grdPlanCode(e.Row, 0)
                    For Each oDRV As DataRowView In m_dvPc
                        oDRV.BeginEdit()
                        oDRV.Item("Selected") = False
                        oDRV.EndEdit()
                    Next
                    mblnOB_Selected = True
                Else
                    mblnOB_Selected = False
                End If
            Else
                If mblnOB_Selected Then
                    m_dvPc.RowStateFilter = DataViewRowState.CurrentRows
                    m_dvPc.RowFilter = "PlanCode='OB'"
                    For Each oDRV As DataRowView In m_dvPc
                        oDRV.BeginEdit()
                        oDRV.Item("Selected") = False
                        oDRV.EndEdit()
                    Next
                    mblnOB_Selected = False
                End If
            End If

            m_dvPc.RowStateFilter = DataViewRowState.CurrentRows
            ' Copies the clicked checkbox state into the table row with the matching ID.
            m_dvPc.RowFilter = "TW_PlanCodeID=" & grdPlanCode(e.Row, 0)
            For Each oDRV As DataRowView In m_dvPc
                oDRV.BeginEdit()
                oDRV.Item("Selected") = grdPlanCode.GetCellCheck(e.Row, 1) = C1.Win.C1FlexGrid.CheckEnum.Checked
                oDRV.EndEdit()
            Next
            ' Rewrites every grid row from m_dtPC in table order, so the checkboxes cleared above
            ' show up in the grid too.
            For i = 0 To m_dtPC.Rows.Count - 1
                grdPlanCode(i + 1, 0) = CInt(m_dtPC.Rows(i)("TW_PlanCodeID"))
                grdPlanCode(i + 1, 1) = CBool(m_dtPC.Rows(i)("Selected"))
                grdPlanCode(i + 1, 2) = CStr(m_dtPC.Rows(i)("PlanCode"))
            Next
        End If
    End Sub

    Private Sub ChkAssignRoomRype_CheckedChanged(sender As Object, e As EventArgs) Handles ChkAssignRoomRype.CheckedChanged
        Dim i As Integer
        Dim odrv As DataRowView
        ' The label names the action the next click will perform.
        If ChkAssignRoomRype.Checked Then
            ChkAssignRoomRype.Text = m_sMsg_UnSelect_All_Room_Types
        Else
            ChkAssignRoomRype.Text = m_sMsg_Select_All_Room_Types
        End If
        m_dv.RowStateFilter = DataViewRowState.CurrentRows
        ' Clears any filter left by an AfterEdit handler so that every room type is updated.
        m_dv.RowFilter = ""
        For Each odrv In m_dv
            odrv.BeginEdit()
            odrv.Item("Selected") = ChkAssignRoomRype.Checked
            odrv.EndEdit()
        Next
        ' The grid checkboxes are set directly, because changing the table does not redraw the
        ' grid.
        For i = 1 To grdTWRT.Rows.Count - 1
            grdTWRT(i, 1) = ChkAssignRoomRype.Checked
        Next
    End Sub
End Class
