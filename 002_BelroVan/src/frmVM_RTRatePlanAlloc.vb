' Lets the user pick a date range, one or more plan codes, one or more room types and an
' allocation count, and hands those choices back to the caller as public fields when the dialog
' closes with OK. On load the range is clamped to the accounting date, and two data tables of room
' types and plan codes are read and copied into two grids. Each table has a Selected column that
' the grid checkboxes write into through its DataView. On OK, both views are left filtered to the
' checked rows and exposed as dvRoomType and dvPlanCode, together with the start date, day span
' and allocation. Text comparisons in the file are case-insensitive because of Option Compare
' Text, so the "OB" plan-code test also matches "ob".
Option Compare Text
Imports BelroVan.Business
Imports C1.Win.C1FlexGrid
Imports System.Math

Public Class frmVM_RTRatePlanAlloc

    Public Enum eCmdType
        PCLOSE
        POPEN
        POVERALL
        PSPECIFIC
        PGUARANTEE
        PRATE
        PSTATUS
    End Enum
    Dim m_bLoading As Boolean
    Dim m_dtRT As DataTable = New DataTable
    Dim m_dtPC As DataTable = New DataTable
    Dim marrRoomType As ArrayList
    Dim m_StartDate As Date
    Dim m_EndDate As Date
    Dim m_dv As DataView
    Dim m_dvPc As DataView
    Dim m_aCmdList As ArrayList = New ArrayList
    Dim m_StartPlanCodeID As Integer
    Dim m_AuditDate As Date
    ''' <summary>
    ''' Output fields, assigned only on a successful OK just before the form closes; the two views
    ''' stay filtered to checked rows.
    ''' </summary>
    Public dvPlanCode As DataView
    Public dvRoomType As DataView
    Public dStartDate As Date
    Public iDiff As Integer
    Public iAlloc As Integer
    ''' <summary>
    ''' Loaded once from the database in Load and left False if that query fails; together with
    ''' mblnOB_Selected it decides the smallest allocation accepted.
    ''' </summary>
    Dim mblnOB_Enabled As Boolean = False
    ''' <summary>
    ''' True while the "OB" plan code is checked; maintained by grdPlanCode_AfterEdit.
    ''' </summary>
    Dim mblnOB_Selected As Boolean = False

    ''' <summary>
    ''' Texts for message boxes and grid headers; being public fields, they can be replaced from
    ''' outside before they are shown.
    ''' </summary>
    Public m_sMsg_Enter_valid_numeric_alloc As String = "Enter valid numeric allocation number."
    Public m_sMsg_Could_not_Connect_to_VM_D As String = "Could not Connect to VM Device, Update Aborted!"
    Public m_sMsg_Update_Failed As String = "Update Failed!"
    Public m_sMsg_Select_from_Room_Type_and As String = "Select from Room Type and Code Plan"
    Public m_sMsg_Allocation_number_entered As String = "Allocation number entered exceeds of the room type selected"
    Public m_sMsg_UnSelect_All_Room_Types As String = "UnSelect All Room Types"
    Public m_sMsg_Select_All_Room_Types As String = "Select All Room Types"
    Public m_sMsg_0x00445499_APPLY As String = "APPLY"
    Public m_sMsg_0x85c47b51_PLAN_CODE As String = "PLAN CODE"
    Public m_sMsg_0x0052f574_VM_RT As String = "VM RT"
    Public m_sMsg_0x00475574_BW_RT As String = "BW RT"
    Public m_sMsg_0x4591ac19_AMENITY As String = "AMENITY"
    Public m_sMsg_0x4a4588fa_MAX_ALLOC As String = "MAX ALLOC"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Globals.Translate.TranslateForm(Me)
    End Sub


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
            Return (m_StartDate)
        End Get
        Set(ByVal Value As Date)
            ' Only the day part is kept, e.g. a value at 14:30 becomes midnight, so comparisons
            ' with the accounting date are whole-day comparisons.
            m_StartDate = Value.Date
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            Return (m_EndDate)
        End Get
        Set(ByVal Value As Date)
            m_EndDate = Value.Date
        End Set
    End Property

    Private Sub pbStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbStart.Click
        ' The calendar's Top of 56 marks it as the start-date picker; Cal1_DateChanged reads this
        ' position to know which text box to fill.
        Cal1.Top = 56
        Cal1.Left = 88
        Cal1.Visible = Not (Cal1.Visible)
        Cal1.Enabled = Not (Cal1.Enabled)
        If Cal1.Visible Then
            Cal1.BringToFront()
            ' Opens on the typed date when it parses, otherwise on the accounting date.
            If IsDate(Trim(txtDtFrom.Text)) Then
                Cal1.SetDate(CType(Trim(txtDtFrom.Text), DateTime))
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp)
            End If
            Cal1.BringToFront()
        End If
    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        ' One calendar serves both pickers, so its vertical position (56 from pbStart, 96 from
        ' pbEnd) decides which box receives the picked date.
        Select Case Cal1.Location.Y
            Case 56
                txtDtFrom.Text = e.Start.ToShortDateString
            Case 96
                txtDtTo.Text = e.End.ToShortDateString
        End Select
        If IsDate(Trim(txtDtFrom.Text)) Then m_StartDate = Trim(txtDtFrom.Text)
        ' Start is never allowed before the accounting date, and end is never before start; both
        ' boxes are then rewritten with the clamped values.
        If m_AuditDate > m_StartDate Then m_StartDate = m_AuditDate
        If IsDate(Trim(txtDtTo.Text)) Then m_EndDate = Trim(txtDtTo.Text)
        If m_StartDate > m_EndDate Then m_EndDate = m_StartDate
        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString
        Cal1.Visible = False
        Cal1.Enabled = False
        Cal1.SendToBack()
    End Sub

    Private Sub frmVM_RTRatePlanAlloc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bLoading = True
        m_AuditDate = Utility.AccountingTimeStamp.Date
        ' Same clamping as the date picker: a past start moves to the accounting day, and a past
        ' end becomes start plus 13 days, a 14-day window counting both ends (start on day 1 gives
        ' end on day 14).
        If m_StartDate < m_AuditDate Then m_StartDate = m_AuditDate
        If m_EndDate < m_AuditDate Then m_EndDate = m_StartDate.AddDays(13)
        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString

        Try
            ' Any failure here, such as no matching row, is swallowed and leaves the flag False,
            ' which keeps the "OB" plan code out of the list.
            mblnOB_Enabled = CType(Globals.SQLServer.ExecSQLReturnDT("Select OB_Enabled From DeviceInterface_CR Where DEVID=14", "NewTable").Rows(0).Item(0), Boolean)
        Catch ex As Exception
        End Try

        ' SetupGrid builds the room-type DataMap from marrRoomType, so the combo array has to be
        ' filled first.
        SetupComboBox()
        SetupGrid()
        m_bLoading = False
    End Sub

    Private Sub SetupComboBox()
        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        ' A blank entry with ID 0 goes first, so an ID of 0 shows as empty text through the grid
        ' DataMap.
        marrRoomType.Insert(0, New ComboArray("", 0))
    End Sub

    Private Sub SetupGrid()
        Dim i As Integer
        Dim ld As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary
        Dim sSQL As String = ""

        grdTWRT.Clear()
        grdTWRT.Rows.Count = 1 ' Reset to Clear Grid After loading

        sSQL += " SELECT VM_RTR.VM_RT_RoomTypeID, "
        sSQL += "        RTC.RoomTypeID as VM_RoomTypeID, "
        ' Selected starts as 0 for every row and is the field the APPLY checkboxes write into;
        ' pbOK_Click filters on it.
        sSQL += "        CAST(0 AS BIT) AS Selected, "
        sSQL += "        VM_RTR.VM_RT_RoomType, "
        sSQL += "        VM_RTR.RoomQualifier, "
        sSQL += "        RTC.RoomType, "
        sSQL += "        RC_RT.Total "
        sSQL += " FROM RoomTypeConfig RTC "
        sSQL += " INNER JOIN VM_RT_RoomType VM_RTR ON VM_RTR.VM_RoomTypeID = RTC.RoomTypeID "
        sSQL += " INNER JOIN dbo.udf_VM_VM_RTRoomCountByRT(Null) RC_RT ON RC_RT.RoomTypeID = RTC.RoomTypeID "
        sSQL += " WHERE RTC.IncludeInOcc = 1 "
        sSQL += " Order by RoomType "
        m_dtRT = Globals.SQLServer.ExecSQLReturnDT(sSQL, "NewTable")

        ' The "OB" plan code is added, whatever its UpdateCRSStatus, only when the licence flag
        ' and mblnOB_Enabled are both set; otherwise the two branches run the same query.
        If Globals.LicenseKey.CRBelroVan = True Then
            If mblnOB_Enabled = True Then
                '2016.11.01 - To arrive with OB PLAN Code Regardless of UpdateCRSStatus.
                '             Criteria was also set for UpdateCRSStatus=1
                sSQL = ""
                sSQL += " Select"
                sSQL += "	VM_RT_PlanCodeID, CAST(0 AS BIT) AS Selected, PlanCode "
                sSQL += " From VM_RT_PlanCode "
                sSQL += " WHERE"
                sSQL += "	UpdateCRSStatus = 1 And Active = 1" '<-- Refer to above comment
                sSQL += "  OR PlanCode='OB'"
                sSQL += " Order By PlanCode"
            Else
                sSQL = ""
                sSQL += " Select"
                sSQL += "	VM_RT_PlanCodeID, CAST(0 AS BIT) AS Selected, PlanCode "
                sSQL += " From VM_RT_PlanCode "
                sSQL += " WHERE"
                sSQL += "	UpdateCRSStatus = 1 And Active = 1"
                sSQL += " Order By PlanCode"
            End If
        Else
            sSQL = ""
            sSQL += " Select"
            sSQL += "	VM_RT_PlanCodeID, CAST(0 AS BIT) AS Selected, PlanCode "
            sSQL += " From VM_RT_PlanCode "
            sSQL += " WHERE"
            sSQL += "	UpdateCRSStatus = 1 And Active = 1"
            sSQL += " Order By PlanCode"
        End If
        m_dtPC = Globals.SQLServer.ExecSQLReturnDT(sSQL, "NewTable")

        m_dv = New DataView(m_dtRT)
        m_dvPc = New DataView(m_dtPC)

        grdPlanCode.Clear()
        grdPlanCode.Rows.Count = 1 ' Reset to Clear Grid After loading
        grdPlanCode.Cols.Count = 3
        grdPlanCode.Rows.Count = CInt(m_dtPC.Rows.Count) + 1

        grdPlanCode.Cols(0).AllowEditing = False
        grdPlanCode.Cols(0).Visible = False
        grdPlanCode.Cols(1).AllowEditing = True
        grdPlanCode.Cols(1).Visible = True
        grdPlanCode.Cols(2).AllowEditing = False
        grdPlanCode.Cols(2).Visible = True

        grdPlanCode.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPlanCode.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPlanCode.Cols(1).TextAlign = TextAlignEnum.CenterCenter
        grdPlanCode.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdPlanCode.Cols(1).Width = 70
        grdPlanCode.Cols(2).Width = 100

        grdPlanCode(0, 1) = m_sMsg_0x00445499_APPLY
        grdPlanCode(0, 2) = m_sMsg_0x85c47b51_PLAN_CODE

        PaintGrid(grdPlanCode, 0, 1, 0, grdPlanCode.Cols.Count - 1, -1, -1, -1, -1)
        grdPlanCode.AllowSorting = AllowSortingEnum.SingleColumn
        grdPlanCode.ShowSortPosition = ShowSortPositionEnum.Flexible

        grdPlanCode.Cols(0).DataType = GetType(Integer)
        grdPlanCode.Cols(1).DataType = GetType(Boolean)
        grdPlanCode.Cols(2).DataType = GetType(String)

        For i = 0 To CInt(m_dtPC.Rows.Count) - 1
            grdPlanCode.Rows.Add()
            grdPlanCode(i + 1, 0) = CInt(m_dtPC.Rows(i).Item("VM_RT_PlanCodeID"))
            grdPlanCode(i + 1, 1) = False
            grdPlanCode(i + 1, 2) = CStr(m_dtPC.Rows(i).Item("PlanCode"))
        Next
        ' After the loop i equals the table row count, so the grid keeps one header row plus one
        ' row per plan code; e.g. 3 codes give 4 rows set, then 7 after Add, then trimmed back to
        ' 4; with no codes only the header stays.
        grdPlanCode.Rows.Count = i + 1

        grdTWRT.Cols.Count = 6
        grdTWRT.Rows.Count = CInt(m_dtRT.Rows.Count) + 1

        grdTWRT.Cols(0).AllowEditing = False
        grdTWRT.Cols(0).Visible = False
        grdTWRT.Cols(1).AllowEditing = True
        grdTWRT.Cols(1).Visible = True
        grdTWRT.Cols(2).AllowEditing = False
        grdTWRT.Cols(3).AllowEditing = False
        grdTWRT.Cols(4).AllowEditing = False
        grdTWRT.Cols(5).AllowEditing = False

        grdTWRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRT.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdTWRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdTWRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdTWRT.Cols(4).TextAlign = TextAlignEnum.LeftCenter
        grdTWRT.Cols(5).TextAlign = TextAlignEnum.LeftCenter
        grdTWRT.Cols(1).Width = 60
        grdTWRT.Cols(2).Width = 60
        grdTWRT.Cols(3).Width = 60
        grdTWRT.Cols(4).Width = 70
        grdTWRT.Cols(5).Width = 90

        grdTWRT(0, 1) = m_sMsg_0x00445499_APPLY
        grdTWRT(0, 2) = m_sMsg_0x0052f574_VM_RT
        grdTWRT(0, 3) = m_sMsg_0x00475574_BW_RT
        grdTWRT(0, 4) = m_sMsg_0x4591ac19_AMENITY
        grdTWRT(0, 5) = m_sMsg_0x4a4588fa_MAX_ALLOC

        PaintGrid(grdTWRT, 0, 1, 0, grdTWRT.Cols.Count - 1, -1, -1, -1, -1)
        grdTWRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdTWRT.ShowSortPosition = ShowSortPositionEnum.Flexible

        i = 0

        grdTWRT.Cols(0).DataType = GetType(Integer)
        grdTWRT.Cols(1).DataType = GetType(Boolean)
        grdTWRT.Cols(2).DataType = GetType(Integer)
        grdTWRT.Cols(3).DataType = GetType(String)
        grdTWRT.Cols(4).DataType = GetType(String)
        grdTWRT.Cols(5).DataType = GetType(Integer)

        ' Grid rows are filled in table order; column 0 holds the ID that grdTWRT_AfterEdit uses
        ' to find the matching table row, so a grid sort does not break that link.
        For i = 0 To CInt(m_dtRT.Rows.Count) - 1
            grdTWRT.Rows.Add()
            grdTWRT(i + 1, 0) = CInt(m_dtRT.Rows(i).Item("VM_RT_RoomTypeID"))
            grdTWRT(i + 1, 1) = False
            grdTWRT(i + 1, 2) = CInt(m_dtRT.Rows(i).Item("VM_RoomTypeID"))
            grdTWRT(i + 1, 3) = CStr(m_dtRT.Rows(i).Item("VM_RT_RoomType"))
            grdTWRT(i + 1, 4) = CStr(m_dtRT.Rows(i).Item("RoomQualifier"))
            grdTWRT(i + 1, 5) = CStr(m_dtRT.Rows(i).Item("Total"))
        Next
        ' Same trim as for the plan-code grid: header plus one row per room type.
        grdTWRT.Rows.Count = i + 1

        Dim cbRoomType As ComboArray
        For Each cbRoomType In marrRoomType
            ' ListDictionary.Add throws on a duplicate key, so the room-type IDs in marrRoomType
            ' must be distinct.
            ld.Add(cbRoomType.ID(), Trim(cbRoomType.Description))
        Next

        ' Column 2 stores the room-type ID but displays its description through this map.
        grdTWRT.Cols(2).DataMap = ld
        grdTWRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdTWRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter

    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Dim frmVMPCOV As New frmSetVM_RTPCOverride
        Dim drv As DataRowView

        Cursor.Current = Cursors.WaitCursor
        m_AuditDate = Utility.AccountingTimeStamp.Date
        ' When either date box fails to parse, the click does nothing more; the dates are clamped
        ' the same way as in Cal1_DateChanged.
        If IsDate(Trim(txtDtFrom.Text)) Then
            m_StartDate = Trim(txtDtFrom.Text)
            If m_AuditDate > m_StartDate Then m_StartDate = m_AuditDate
            If IsDate(Trim(txtDtTo.Text)) Then
                m_EndDate = Trim(txtDtTo.Text)
                If m_StartDate > m_EndDate Then m_EndDate = m_StartDate

                ' OrElse stops early, so CInt runs only on numeric text. The allowed minimum is 0
                ' when "OB" is enabled and selected, and 1 otherwise; e.g. 0 passes with "OB"
                ' checked and is rejected without it.
                If Len(txtAllocation.Text) = 0 OrElse _
                    Not IsNumeric(txtAllocation.Text) OrElse _
                    ((mblnOB_Enabled = True AndAlso mblnOB_Selected = True) AndAlso CInt(txtAllocation.Text) < 0) OrElse _
                    (((mblnOB_Enabled = False OrElse mblnOB_Selected = False) AndAlso CInt(txtAllocation.Text) < 1)) Then
                    MsgBox(m_sMsg_Enter_valid_numeric_alloc)
                    Exit Sub
                End If

                ' With the licence flag set, the device must report active before any result is
                ' returned; without the flag this check is skipped.
                If Globals.LicenseKey.CRBelroVan = True AndAlso Globals.DeviceServer.isDevActive("CRV", 15000) = False Then
                    MsgBox(m_sMsg_Could_not_Connect_to_VM_D, MsgBoxStyle.OkOnly, m_sMsg_Update_Failed)
                Else
                    ' The views still carry the single-ID filters left by the AfterEdit handlers,
                    ' so they are reset to all checked rows; these same filtered views are what
                    ' the caller receives.
                    m_dvPc.RowStateFilter = DataViewRowState.CurrentRows
                    m_dvPc.RowFilter = "Selected <> 0"
                    m_dvPc.Sort = ""

                    m_dv.RowStateFilter = DataViewRowState.CurrentRows
                    m_dv.RowFilter = "Selected <> 0"
                    m_dv.Sort = ""


                    If m_dv.Count = 0 OrElse m_dvPc.Count = 0 Then
                        MsgBox(m_sMsg_Select_from_Room_Type_and)
                        Exit Sub
                    Else
                        ' No checked room type may have fewer rooms than the allocation; e.g.
                        ' Total 10 with an allocation of 12 stops here and names that room type.
                        For Each drv In m_dv
                            If drv.Item("Total") < CInt(txtAllocation.Text) Then
                                MsgBox(m_sMsg_Allocation_number_entered & " (" & drv.Item("RoomType") & ")")
                                Exit Sub
                            End If
                        Next

                        dvPlanCode = m_dvPc
                        dvRoomType = m_dv
                        dStartDate = m_StartDate
                        ' Abs makes the day span positive; a start on day 1 and an end on day 14
                        ' give 13, so the range covers iDiff + 1 days.
                        iDiff = Abs(DateDiff(DateInterval.Day, m_EndDate, m_StartDate))
                        iAlloc = CType(txtAllocation.Text, Integer)
                        Me.DialogResult = DialogResult.OK
                        Me.Close()
                    End If
                End If
            End If
        End If

        Cursor.Current = Cursors.Arrow

    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    Private Sub pbEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbEnd.Click
        Cal1.Top = 96
        Cal1.Left = 88
        Cal1.Visible = Not (Cal1.Visible)
        Cal1.Enabled = Not (Cal1.Enabled)
        If Cal1.Visible Then
            Cal1.BringToFront()
            ' The end picker opens on the end date, then the start date, then the accounting date,
            ' whichever parses first.
            If IsDate(Trim(txtDtTo.Text)) Then
                Cal1.SetDate(CType(Trim(txtDtTo.Text), DateTime))
            ElseIf IsDate(Trim(txtDtFrom.Text)) Then
                Cal1.SetDate(CType(Trim(txtDtFrom.Text), DateTime))
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp)
            End If
            Cal1.BringToFront()
        End If
    End Sub

    Private Sub grdTWRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTWRT.AfterEdit
        Dim drv As System.Data.DataRowView
        ' Only the APPLY column is editable; its check state is copied into the table row whose
        ' VM_RT_RoomTypeID matches column 0, and m_dv stays filtered to that one ID until it is
        ' reset elsewhere.
        If e.Col = 1 Then
            m_dv.RowStateFilter = DataViewRowState.CurrentRows
            m_dv.RowFilter = "VM_RT_RoomTypeID=" & grdTWRT(e.Row, 0)
            For Each drv In m_dv
                drv.BeginEdit()
                drv.Item("Selected") = (grdTWRT.GetCellCheck(e.Row, 1) = CheckEnum.Checked)
                drv.EndEdit()
            Next
        End If

    End Sub

    Private Sub grdPlanCode_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPlanCode.AfterEdit
        Dim drv As System.Data.DataRowView
        Dim ixPlan As Integer

        If e.Col = 1 Then
            ' "OB" excludes every other plan code: checking it clears Selected on all other rows,
            ' and checking any other code while "OB" is selected clears "OB".
            If grdPlanCode(e.Row, 2) = "OB" Then
                If grdPlanCode.GetCellCheck(e.Row, 1) = CheckEnum.Checked Then
                    m_dvPc.RowStateFilter = DataViewRowState.CurrentRows
                    m_dvPc.RowFilter = "VM_RT_PlanCodeID<>" & grdPlanCode(e.Row, 0)
                    For Each drv In m_dvPc
                        drv.BeginEdit()
                        drv.Item("Selected") = False
                        drv.EndEdit()
                    Next
                    mblnOB_Selected = True
                Else
                    mblnOB_Selected = False
                End If
            Else
                If mblnOB_Selected = True Then
                    m_dvPc.RowStateFilter = DataViewRowState.CurrentRows
                    m_dvPc.RowFilter = "PlanCode='OB'"
                    For Each drv In m_dvPc
                        drv.BeginEdit()
                        drv.Item("Selected") = False
                        drv.EndEdit()
                    Next
                    mblnOB_Selected = False
                End If
            End If

            ' The edited row's own Selected value is written after the exclusion step, so the
            ' user's latest check always wins.
            m_dvPc.RowStateFilter = DataViewRowState.CurrentRows
            m_dvPc.RowFilter = "VM_RT_PlanCodeID=" & grdPlanCode(e.Row, 0)
            For Each drv In m_dvPc
                drv.BeginEdit()
                drv.Item("Selected") = (grdPlanCode.GetCellCheck(e.Row, 1) = CheckEnum.Checked)
                drv.EndEdit()
            Next


            ' All grid checkboxes are rewritten from the table in table order so that rows cleared
            ' by the exclusion step also appear unchecked.
            For ixPlan = 0 To m_dtPC.Rows.Count - 1
                grdPlanCode(ixPlan + 1, 0) = CInt(m_dtPC.Rows(ixPlan).Item("VM_RT_PlanCodeID"))
                grdPlanCode(ixPlan + 1, 1) = CBool(m_dtPC.Rows(ixPlan).Item("Selected"))
                grdPlanCode(ixPlan + 1, 2) = CStr(m_dtPC.Rows(ixPlan).Item("PlanCode"))
            Next

        End If

    End Sub

    Private Sub ChkAssignRoomRype_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkAssignRoomRype.CheckedChanged
        Dim drv As System.Data.DataRowView
        Dim i As Integer
        If ChkAssignRoomRype.Checked = True Then
            ChkAssignRoomRype.Text = m_sMsg_UnSelect_All_Room_Types
        Else
            ChkAssignRoomRype.Text = m_sMsg_Select_All_Room_Types
        End If
        m_dv.RowStateFilter = DataViewRowState.CurrentRows
        ' The filter is cleared so every room-type row is set, not only the one left by
        ' grdTWRT_AfterEdit.
        m_dv.RowFilter = ""
        For Each drv In m_dv
            drv.BeginEdit()
            drv.Item("Selected") = (ChkAssignRoomRype.Checked)
            drv.EndEdit()
        Next

        ' The grid checkboxes are updated separately because they are not bound to the table; row
        ' 0 is the header and is skipped.
        For i = 1 To grdTWRT.Rows.Count - 1
            grdTWRT(i, 1) = ChkAssignRoomRype.Checked
        Next

    End Sub
End Class
