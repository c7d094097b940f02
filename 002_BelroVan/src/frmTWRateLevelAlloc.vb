' Presents a dialog for choosing a date range, a set of two-way room types, a set of rate levels
' and an optional allocation count, and returns the choices through public fields when closed with
' OK. On load the dates are clamped to the accounting audit date. SetupGrid fills two DataTables,
' one of room types (plus an OVERALL row summing all room counts when rate levels are enabled) and
' one of active rate levels, and mirrors them into two FlexGrids. The AfterEdit handlers and the
' select-all checkbox copy the grids' check column into each table's Selected column, through the
' DataViews m_dv and m_dvRL, whose RowFilter is shared state that each user resets first.
' pbOK_Click validates the dates, the allocation and the device status, filters both views to
' selected rows and publishes them. One calendar control serves both date buttons, and its
' vertical position tells the date handler which box to fill.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

''' <summary>
''' Callers may set StartDate and EndDate before showing the form, then read dvRLCode, dvRoomType,
''' dStartDate, iDiff and iAlloc once DialogResult is OK.
''' </summary>
Public Class frmTWRateLevelAlloc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These texts are read when a message box is raised or when SetupGrid builds the headers, so
    ''' assigning them before the form loads changes what is shown.
    ''' </summary>
    Public m_sMsg_Enter_valid_numeric_alloc As String = "Enter valid numeric allocation number."
    Public m_sMsg_Could_not_Connect_to_Two As String = "Could not Connect to Two Way Device, Update Aborted!"
    Public m_sMsg_Select_from_Room_Type_and As String = "Select from Room Type and Rate Level Code"
    Public m_sMsg_Allocation_number_entered As String = "Allocation number entered exceeds that of the room type selected"
    Public m_sMsg_Update_Failed As String = "Update Failed!"

    Public m_sMsg_APPLY As String = "APPLY"
    Public m_sMsg_LEVEL_CODE As String = "LEVEL CODE"
    Public m_sMsg_VM_RT As String = "VM RT"
    Public m_sMsg_BW_RT As String = "BW RT"
    Public m_sMsg_AMENITY As String = "AMENITY"
    Public m_sMsg_MAX_ALLOC As String = "MAX ALLOC"

    Public m_sMsg_UnSelect_All_Room_Types As String = "UnSelect All Room Types"
    Public m_sMsg_Select_All_Room_Types As String = "Select All Room Types"
    Public m_sMsg_OVERALL As String = "OVERALL"

    Private m_bLoading As Boolean
    ''' <summary>
    ''' Holds the room-type query rows plus the OVERALL row; its Selected column decides which room
    ''' types pbOK_Click returns.
    ''' </summary>
    Private m_dtRT As New DataTable
    ''' <summary>
    ''' Holds the rate-level rows; its Selected column decides which rate levels pbOK_Click returns.
    ''' </summary>
    Private m_dtPC As New DataTable

    Private marrRoomType As ArrayList
    Private m_StartDate As Date
    Private m_EndDate As Date

    ''' <summary>
    ''' View over m_dtRT; the edit handlers and pbOK_Click each overwrite its RowFilter before
    ''' iterating, so no caller can rely on a filter left by another.
    ''' </summary>
    Private m_dv As DataView
    Private m_dvRL As DataView
    Private m_aCmdList As New ArrayList
    Private m_StartRateLevelCodeID As Integer
    ''' <summary>
    ''' Date part of the accounting timestamp; any start date earlier than this is raised to it.
    ''' </summary>
    Private m_AuditDate As Date

    Public Property StartingRateLevelCodeID() As Integer
        Get
            Return m_StartRateLevelCodeID
        End Get

        Set(ByVal Value As Integer)
            m_StartRateLevelCodeID = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled by pbOK_Click just before it closes with OK; dvRLCode and dvRoomType are the m_dvRL
    ''' and m_dv objects themselves, left filtered to selected rows.
    ''' </summary>
    Public dvRLCode As DataView
    Public dvRoomType As DataView
    Public dStartDate As Date
    Public iDiff As Integer
    Public iAlloc As Integer

    Public Enum eCmdType
        PCLOSE = 0
        POPEN = 1
        POVERALL = 2
        PSPECIFIC = 3
        PGUARANTEE = 4
        PRATE = 5
        PSTATUS = 6
    End Enum

    Public Property StartDate() As Date
        Get
            Return m_StartDate
        End Get
        Set(ByVal Value As Date)
            ' Only the date part is kept, so the comparisons with the audit date ignore the time
            ' of day.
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

    Private Sub pbStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbStart.Click
        ' Cal1 is shared with pbEnd_Click. Top 56 is the value Cal1_DateChanged reads to fill the
        ' start box, and clicking again while it is open hides it.
        Cal1.Top = 56
        Cal1.Left = 88
        Cal1.Visible = Not (Cal1.Visible)
        Cal1.Enabled = Not (Cal1.Enabled)

        If Cal1.Visible = True Then
            Cal1.BringToFront()
            If IsDate(Trim(txtDtFrom.Text)) = True Then
                Cal1.SetDate(Trim(txtDtFrom.Text))
            Else
                ' Falls back to the accounting timestamp when the start box does not hold a date.
                Cal1.SetDate(Business.Utility.AccountingTimeStamp)
            End If
            Cal1.BringToFront()
        End If
    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        ' The case is chosen by the Y position set by pbStart_Click (56) or pbEnd_Click (96); any
        ' other position leaves both boxes unchanged before validation.
        Select Case Cal1.Location.Y
            Case 56   'START date position
                txtDtFrom.Text = e.Start.ToShortDateString
            Case 96   'END date position
                txtDtTo.Text = e.End.ToShortDateString
        End Select
        'validate
        If IsDate(Trim(txtDtFrom.Text)) Then m_StartDate = Trim(txtDtFrom.Text)
        ' Start is raised to the audit date, then end is raised to start. For example, with an
        ' audit date of the 10th, picking the 8th gives a start of the 10th, and an end of the 9th
        ' becomes the 10th.
        If Date.Compare(m_AuditDate, m_StartDate) > 0 Then
            m_StartDate = m_AuditDate
        End If
        If IsDate(Trim(txtDtTo.Text)) Then m_EndDate = Trim(txtDtTo.Text)
        If Date.Compare(m_StartDate, m_EndDate) > 0 Then
            m_EndDate = m_StartDate
        End If
        'reset
        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString
        Cal1.Visible = False
        Cal1.Enabled = False
        Cal1.SendToBack()
    End Sub

    Private Sub frmTWRateLevelAlloc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bLoading = True
        m_AuditDate = Business.Utility.AccountingTimeStamp.Date
        ' Properties left unset hold Date.MinValue, so they fall into both branches. An audit date
        ' of the 10th then gives a start of the 10th and an end of the 23rd, the start plus 13
        ' days.
        If Date.Compare(m_StartDate, m_AuditDate) < 0 Then
            m_StartDate = m_AuditDate
        End If
        If Date.Compare(m_EndDate, m_AuditDate) < 0 Then
            m_EndDate = m_StartDate.AddDays(13)
        End If
        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString
        ' A failure here is swallowed, which leaves mblnRL_Enabled False.
        Try
            mblnRL_Enabled = TwoWay.GetRateLevelEnabled()
        Catch Exp As Exception
        End Try
        ' SetupComboBox must run first, because SetupGrid builds the room-type DataMap from
        ' marrRoomType.
        SetupComboBox()
        SetupGrid()
        m_bLoading = False
    End Sub

    Private Sub SetupComboBox()
        ' OVERALL is inserted at the front under ID -1, so the grid's DataMap shows that label for
        ' the OVERALL row, whose VM_RoomTypeID is -1.
        marrRoomType = Business.Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        marrRoomType.Insert(0, New Business.ComboArray(m_sMsg_OVERALL, -1))
    End Sub

    Private Sub SetupGrid()
        Dim ComboList As New Specialized.ListDictionary
        Dim ComboList2 As New Specialized.ListDictionary
        Dim strSQL As String = ""
        Dim Ct As Integer
        Dim TCt As Integer
        Dim I As Integer
        Dim drTmp As DataRow

        grdTWRT.Clear()
        grdTWRT.Rows.Count = 1

        ' Each row pairs a two-way room type with its room type and that type's room count
        ' (Total). Only types marked IncludeInOcc are returned, and every row starts with Selected
        ' at 0.
        strSQL &= " SELECT TWR.TW_RoomTypeID, "
        strSQL &= "        RTC.RoomTypeID as VM_RoomTypeID, "
        strSQL &= "        CAST(0 AS BIT) AS Selected, "
        strSQL &= "        TWR.TW_RoomType, "
        strSQL &= "        TWR.RoomQualifier, "
        strSQL &= "        RTC.RoomType, "
        strSQL &= "        RC_RT.Total "
        strSQL &= " FROM RoomTypeConfig RTC "
        strSQL &= " INNER JOIN TW_RoomType TWR ON TWR.VM_RoomTypeID = RTC.RoomTypeID "
        strSQL &= " INNER JOIN dbo.udf_VM_RoomCountByRT(Null) RC_RT ON RC_RT.RoomTypeID = RTC.RoomTypeID "
        strSQL &= " WHERE RTC.IncludeInOcc = 1 "
        strSQL &= " Order by RoomType "

        m_dtRT = Globals.SQLServer.ExecSQLReturnDT(strSQL, "NewTable")

        strSQL = ""
        ' Returns active rate levels other than LVLA, each starting unselected.
        strSQL &= " Select	RateLevelID, CAST(0 AS BIT) AS Selected, CodeTW "
        strSQL &= " From RateLevel "
        strSQL &= " WHERE	Active = 1 AND CodeTW <> 'LVLA' Order By CodeTW"   'LVLA is for PMS only

        m_dtPC = Globals.SQLServer.ExecSQLReturnDT(strSQL, "NewTable")

        ' The views are created before the OVERALL row is appended, but a DataView tracks its
        ' table, so m_dv still sees that row.
        m_dv = New DataView(m_dtRT)
        m_dvRL = New DataView(m_dtPC)
        grdRateLevel.Clear()
        grdRateLevel.Rows.Count = 1
        grdRateLevel.Cols.Count = 3

        ' Rows.Add in the loop below grows the grid past this count; the assignment after the loop
        ' trims it back to the header plus one row per rate level.
        grdRateLevel.Rows.Count = m_dtPC.Rows.Count + 1

        ' Hidden column 0 holds RateLevelID, which grdRateLevel_AfterEdit uses to find the
        ' matching table row.
        grdRateLevel.Cols(0).AllowEditing = False : grdRateLevel.Cols(0).Visible = False
        grdRateLevel.Cols(1).AllowEditing = True : grdRateLevel.Cols(1).Visible = True
        grdRateLevel.Cols(2).AllowEditing = False : grdRateLevel.Cols(2).Visible = True
        grdRateLevel.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdRateLevel.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdRateLevel.Cols(1).TextAlign = TextAlignEnum.CenterCenter
        grdRateLevel.Cols(2).TextAlign = TextAlignEnum.CenterCenter

        grdRateLevel.Cols(1).Width = 70
        grdRateLevel.Cols(2).Width = 100
        grdRateLevel.Item(0, 1) = m_sMsg_APPLY
        grdRateLevel.Item(0, 2) = m_sMsg_LEVEL_CODE

        modUtilities.PaintGrid(grdRateLevel, 0, 1, 0, grdRateLevel.Cols.Count - 1, -1, -1, -1, -1)
        grdRateLevel.AllowSorting = AllowSortingEnum.SingleColumn
        grdRateLevel.ShowSortPosition = ShowSortPositionEnum.HeaderText

        grdRateLevel.Cols(0).DataType = GetType(System.Int32)
        grdRateLevel.Cols(1).DataType = GetType(System.Boolean)
        grdRateLevel.Cols(2).DataType = GetType(System.String)

        For I = 0 To m_dtPC.Rows.Count - 1
            grdRateLevel.Rows.Add()
            grdRateLevel.Item(I + 1, 0) = CInt(m_dtPC.Rows(I).Item("RateLevelID"))
            grdRateLevel.Item(I + 1, 1) = False
            grdRateLevel.Item(I + 1, 2) = CStr(m_dtPC.Rows(I).Item("CodeTW"))
        Next

        grdRateLevel.Rows.Count = I + 1


        '*************Set up the RoomType Grid*************
        grdTWRT.Cols.Count = 6
        grdTWRT.Rows.Count = m_dtRT.Rows.Count + 1

        grdTWRT.Cols(0).AllowEditing = False : grdTWRT.Cols(0).Visible = False
        grdTWRT.Cols(1).AllowEditing = True : grdTWRT.Cols(1).Visible = True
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
        grdTWRT.Cols(2).Width = 72
        grdTWRT.Cols(3).Width = 72
        grdTWRT.Cols(4).Width = 70
        grdTWRT.Cols(5).Width = 90

        grdTWRT.Item(0, 1) = m_sMsg_APPLY
        grdTWRT.Item(0, 2) = m_sMsg_VM_RT
        grdTWRT.Item(0, 3) = m_sMsg_BW_RT
        grdTWRT.Item(0, 4) = m_sMsg_AMENITY
        grdTWRT.Item(0, 5) = m_sMsg_MAX_ALLOC

        modUtilities.PaintGrid(grdTWRT, 0, 1, 0, grdTWRT.Cols.Count - 1, -1, -1, -1, -1)
        grdTWRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdTWRT.ShowSortPosition = ShowSortPositionEnum.HeaderText

        I = 0

        grdTWRT.Cols(0).DataType = GetType(System.Int32)
        grdTWRT.Cols(1).DataType = GetType(System.Boolean)
        grdTWRT.Cols(2).DataType = GetType(System.Int32)
        grdTWRT.Cols(3).DataType = GetType(System.String)
        grdTWRT.Cols(4).DataType = GetType(System.String)
        grdTWRT.Cols(5).DataType = GetType(System.Int32)


        I = 0
        ' The OVERALL row is built only when rate levels are enabled. Its Total is the sum of all
        ' room counts, so totals of 10, 20 and 5 give 35.
        If TwoWay.GetRateLevelEnabled() = True Then
            For I = 0 To m_dtRT.Rows.Count - 1
                TCt = TCt + CInt(m_dtRT.Rows(I).Item("Total"))
            Next

            ' The row is appended rather than inserted, so the query rows keep indexes 0 to
            ' Count-2, which the loop below reads through Ct.
            drTmp = m_dtRT.NewRow
            drTmp("TW_RoomTypeID") = DBNull.Value
            drTmp("VM_RoomTypeID") = "-1"
            drTmp("Selected") = 0
            drTmp("TW_RoomType") = "OVERALL"
            drTmp("RoomQualifier") = ""
            drTmp("RoomType") = ""
            drTmp("Total") = TCt
            m_dtRT.Rows.Add(drTmp)
            I = 1
            grdTWRT.Rows.Add()
            ' The OVERALL grid row has no two-way room type ID; grdTWRT_AfterEdit matches it with
            ' an IS NULL filter.
            grdTWRT.Item(1, 0) = DBNull.Value
            grdTWRT.Item(1, 1) = False
            grdTWRT.Item(1, 2) = -1
            grdTWRT.Item(1, 3) = ""
            grdTWRT.Item(1, 4) = ""
            grdTWRT.Item(1, 5) = TCt
        End If
        ' The OVERALL row is last in m_dtRT, so reading Ct from 0 for Count-1 rows covers the
        ' queried room types, placed from grid row 2 (from row 1 when there is no OVERALL row).
        ' Grid rows and table rows do not share indexes, so edits are mapped back by ID.
        Do While I < m_dtRT.Rows.Count
            grdTWRT.Rows.Add()
            grdTWRT.Item(I + 1, 0) = CInt(m_dtRT.Rows(Ct).Item("TW_RoomTypeID"))
            grdTWRT.Item(I + 1, 1) = False
            grdTWRT.Item(I + 1, 2) = CInt(m_dtRT.Rows(Ct).Item("VM_RoomTypeID"))
            grdTWRT.Item(I + 1, 3) = CStr(m_dtRT.Rows(Ct).Item("TW_RoomType"))
            grdTWRT.Item(I + 1, 4) = CStr(m_dtRT.Rows(Ct).Item("RoomQualifier"))
            grdTWRT.Item(I + 1, 5) = CStr(m_dtRT.Rows(Ct).Item("Total"))

            I = I + 1
            Ct = Ct + 1
        Loop
        grdTWRT.Rows.Count = I + 1

        Dim lc As ComboArray
        For Each lc In marrRoomType
            ComboList.Add(lc.ID, Trim(lc.Description))
        Next

        ' Maps each VM_RoomTypeID in column 2 to its room type description, including -1 to the
        ' OVERALL text.
        grdTWRT.Cols(2).DataMap = ComboList
        grdTWRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdTWRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        ' Cancel leaves the public output fields untouched.
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Dim drvwRT As DataRowView

        'Set up the StartDate to validate
        Cursor.Current = Cursors.WaitCursor
        ' Re-read so that the clamp uses the accounting date current at OK time rather than the
        ' one from Load.
        m_AuditDate = Business.Utility.AccountingTimeStamp.Date
        ' If either box fails IsDate, the handler ends with no message and the form stays open.
        If IsDate(Trim(txtDtFrom.Text)) = True Then
            m_StartDate = Trim(txtDtFrom.Text)
            If Date.Compare(m_AuditDate, m_StartDate) > 0 Then
                m_StartDate = m_AuditDate
            End If
            If IsDate(Trim(txtDtTo.Text)) = True Then
                m_EndDate = Trim(txtDtTo.Text)
                If Date.Compare(m_StartDate, m_EndDate) > 0 Then
                    m_EndDate = m_StartDate
                End If
                If Len(txtAllocation.Text) > 0 Then
                    ' A blank allocation is allowed and means none was given; otherwise the text
                    ' must be numeric and not negative.
                    If Not (IsNumeric(txtAllocation.Text)) OrElse CInt(txtAllocation.Text) < 0 Then
                        MsgBox(m_sMsg_Enter_valid_numeric_alloc)
                        Exit Sub
                    End If
                End If
                ' When the licence flag is set, isDevActive must report the device active before
                ' anything is accepted; otherwise the form stays open.
                If (Globals.LicenseKey.CRZalriTro2) AndAlso Not (Globals.DeviceServer.isDevActive("CR2", 15000)) Then
                    MsgBox(m_sMsg_Could_not_Connect_to_Two, MsgBoxStyle.OkOnly, m_sMsg_Update_Failed)
                Else
                    ' Assure at least one room type and one rate level has selected is checked
                    m_dvRL.RowStateFilter = DataViewRowState.CurrentRows : m_dvRL.RowFilter = "Selected <> 0" : m_dvRL.Sort = ""
                    m_dv.RowStateFilter = DataViewRowState.CurrentRows : m_dv.RowFilter = "Selected <> 0" : m_dv.Sort = ""
                    ' These Selected filters stay in place on the views that are handed to the
                    ' caller.
                    If m_dv.Count = 0 OrElse m_dvRL.Count = 0 Then
                        MsgBox(m_sMsg_Select_from_Room_Type_and)
                        Exit Sub
                    Else
                        'Validate allocation amount.
                        If Len(txtAllocation.Text) > 0 Then
                            ' Every selected row, OVERALL included, must have a Total at least
                            ' equal to the allocation. For example, 12 against a room type with
                            ' Total 10 is rejected and names that row's RoomType.
                            For Each drvwRT In m_dv
                                If drvwRT("Total") < CInt(txtAllocation.Text) Then
                                    MsgBox(m_sMsg_Allocation_number_entered + " (" & drvwRT("RoomType") & ")")
                                    Exit Sub
                                End If
                            Next
                        End If

                        dvRLCode = m_dvRL
                        dvRoomType = m_dv
                        dStartDate = m_StartDate
                        ' The absolute day count between the dates, one less than the number of
                        ' days inclusive: a start of the 10th and an end of the 23rd give 13.
                        iDiff = Math.Abs(DateDiff(DateInterval.Day, m_EndDate, m_StartDate))

                        ' -1 tells the caller that no allocation was entered; any other value was
                        ' already checked above to be numeric and not negative.
                        If Len(txtAllocation.Text) > 0 AndAlso IsNumeric(txtAllocation.Text) Then
                            iAlloc = txtAllocation.Text
                        Else
                            iAlloc = -1
                        End If
                        Cursor.Current = Cursors.Arrow
                        DialogResult = DialogResult.OK
                        Me.Close()
                    End If
                End If
            End If
        End If
        Cursor.Current = Cursors.Arrow
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    Private Sub pbEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbEnd.Click
        ' Top 96 tells Cal1_DateChanged to fill the end box. An invalid end text falls back to the
        ' start date, then to the accounting timestamp.
        Cal1.Top = 96
        Cal1.Left = 88
        Cal1.Visible = Not (Cal1.Visible)
        Cal1.Enabled = Not (Cal1.Enabled)

        If Cal1.Visible = True Then
            Cal1.BringToFront()
            If IsDate(Trim(txtDtTo.Text)) = True Then
                Cal1.SetDate(Trim(txtDtTo.Text))
            ElseIf IsDate(Trim(txtDtFrom.Text)) = True Then
                Cal1.SetDate(Trim(txtDtFrom.Text))
            Else
                Cal1.SetDate(Business.Utility.AccountingTimeStamp)
            End If
            Cal1.BringToFront()
        End If
    End Sub

    Private Sub grdTWRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTWRT.AfterEdit
        Dim drvw As DataRowView
        ' Only the Apply column is synced back. The table row is found by the ID in hidden column
        ' 0, not by index, because sorting can reorder grid rows.
        If e.Col = 1 Then
            m_dv.RowStateFilter = DataViewRowState.CurrentRows
            If grdTWRT.Item(e.Row, 0) IsNot Nothing Then
                m_dv.RowFilter = "TW_RoomTypeID=" & grdTWRT.Item(e.Row, 0)
            Else
                ' The row with no two-way ID is the OVERALL row appended in SetupGrid.
                m_dv.RowFilter = "TW_RoomTypeID IS NULL"
            End If
            For Each drvw In m_dv
                drvw.BeginEdit()
                ' Selected becomes True only when the cell shows Checked.
                drvw.Item("Selected") = grdTWRT.GetCellCheck(e.Row, 1) = CheckEnum.Checked
                drvw.EndEdit()
            Next
        End If
    End Sub

    Private Sub grdRateLevel_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRateLevel.AfterEdit
        Dim drvw As DataRowView
        Dim iCt As Integer

        If e.Col = 1 Then
            m_dvRL.RowStateFilter = DataViewRowState.CurrentRows
            ' Rows are matched on RateLevelID, so every table row with that ID takes the new check
            ' state.
            m_dvRL.RowFilter = "RateLevelID=" & grdRateLevel.Item(e.Row, 0)
            For Each drvw In m_dvRL
                drvw.BeginEdit()
                drvw.Item("Selected") = grdRateLevel.GetCellCheck(e.Row, 1) = CheckEnum.Checked
                drvw.EndEdit()
            Next

            ' Rewrites every grid row from m_dtPC in table order, so after a grid sort the grid
            ' shows the table's CodeTW order again, with each row's Selected value.
            For iCt = 0 To m_dtPC.Rows.Count - 1
                grdRateLevel.Item(iCt + 1, 0) = CInt(m_dtPC.Rows(iCt).Item("RateLevelID"))
                grdRateLevel.Item(iCt + 1, 1) = CBool(m_dtPC.Rows(iCt).Item("Selected"))
                grdRateLevel.Item(iCt + 1, 2) = CStr(m_dtPC.Rows(iCt).Item("CodeTW"))
            Next iCt
        End If
    End Sub

    Private Sub ChkAssignRoomRype_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkAssignRoomRype.CheckedChanged
        Dim drvw As DataRowView
        Dim RowT As Integer
        If ChkAssignRoomRype.Checked Then
            ChkAssignRoomRype.Text = m_sMsg_UnSelect_All_Room_Types
        Else
            ChkAssignRoomRype.Text = m_sMsg_Select_All_Room_Types
        End If

        ' Clearing the filter left by the edit handlers lets every row, OVERALL included, take the
        ' new value.
        m_dv.RowStateFilter = DataViewRowState.CurrentRows : m_dv.RowFilter = ""
        For Each drvw In m_dv
            drvw.BeginEdit()
            drvw.Item("Selected") = ChkAssignRoomRype.Checked
            drvw.EndEdit()
        Next
        ' The grid check cells are set here because the table loop above does not touch the grid.
        For RowT = 1 To grdTWRT.Rows.Count - 1
            grdTWRT.Item(RowT, 1) = ChkAssignRoomRype.Checked
        Next
    End Sub

    ''' <summary>
    ''' Set in Load from TwoWay.GetRateLevelEnabled; it stays False if that call throws.
    ''' </summary>
    Private mblnRL_Enabled As Boolean = False
    Private mblnRL_Selected As Boolean = False
End Class
