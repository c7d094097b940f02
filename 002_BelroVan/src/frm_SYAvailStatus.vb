' Lets the user pick a date range, a plan code, a status and a set of room types, then pushes that
' status to the SynXis device and records it for each day. Load clamps the dates to the accounting
' date and fills the plan-code combo and the room-type grid. The grid is backed by m_dtRT through
' the shared view m_dv. Ticking the Apply column copies the tick into the table's Selected column,
' and OK later filters m_dv on that column. For each ticked room type, OK sends one range command,
' then walks every day, updating the stored status and resending any day restriction when opening.
' One calendar control serves both date boxes, and its Top position decides which box a picked
' date goes to.
Option Compare Text
Imports BelroVan.Business
Imports System.Drawing.Color
Imports System.ComponentModel
Imports BelroVan.Data
Public Class frm_SYAvailStatus
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' True only while Load is running.
    ''' </summary>
    Private m_bLoading As Boolean
    ''' <summary>
    ''' Room-type rows from SynXis.RoomTypeSelectGrid. Its Selected column holds the Apply ticks
    ''' written by grdSyRT_AfterEdit and read by pbOK_Click.
    ''' </summary>
    Private m_dtRT As DataTable = New DataTable
    ''' <summary>
    ''' Plan codes whose UpdateCRSStatus is 1, sorted by PlanCode; bound to cboPlanCode.
    ''' </summary>
    Private marrPlanCode As ArrayList
    ''' <summary>
    ''' Room types with a blank entry of ID 0 inserted first, so a zero VM room type shows as blank
    ''' through the grid's data map.
    ''' </summary>
    Private marrRoomType As ArrayList
    Private m_StartDate As Date
    Private m_EndDate As Date
    ''' <summary>
    ''' Accounting date with no time part, set in Load; the start date is never allowed before it.
    ''' </summary>
    Private m_AuditDate As Date
    ''' <summary>
    ''' View over m_dtRT whose RowFilter is rewritten by both AfterEdit and pbOK_Click, so each sets
    ''' its own filter before iterating.
    ''' </summary>
    Private m_dv As DataView
    Private m_aCmdList As ArrayList = New ArrayList
    Private m_StartPlanCodeID As Integer                'Starting SY_PlanCodeID
    ''' <summary>
    ''' Public texts a caller can replace before Load; the first four become grid header captions,
    ''' and the OPEN text decides the status sent by OK.
    ''' </summary>
    Public m_sMsg_5_UC_APPLY As String = "APPLY"
    Public m_sMsg_5_UC_VM_RT As String = "VM RT"
    Public m_sMsg_5_UC_SY_RT As String = "SY RT"
    Public m_sMsg_7_UC_AMENITY As String = "AMENITY"
    Public m_sMsg_51_Could_not_Connect_to_SynXis_Device_Upd As String = "Could not Connect to SynXis Device, Update Aborted!"
    Public m_sMsg_14_Update_Failed As String = "Update Failed!"
    Public m_sMsg_4_UC_OPEN As String = "OPEN"

    Public Enum eCmdType
        PCLOSE = 0
        POPEN = 1
        POVERALL = 2
        PSPECIFIC = 3
        PGUARANTEE = 4
        PRATE = 5
        PSTATUS = 6
    End Enum

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Plan code preselected in cboPlanCode during Load, so it must be set before the form is
    ''' shown.
    ''' </summary>
    Public Property StartingPlanCodeID() As Integer
        Get
            Return m_StartPlanCodeID
        End Get
        Set(ByVal Value As Integer)
            m_StartPlanCodeID = Value
        End Set
    End Property

    ''' <summary>
    ''' Kept as given, time part included; Load raises it to the accounting date when it is earlier.
    ''' </summary>
    Public Property StartDate() As Date
        Get
            Return m_StartDate
        End Get
        Set(ByVal Value As Date)
            m_StartDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored without its time part; Load replaces it with start plus 13 days when it is earlier
    ''' than the accounting date.
    ''' </summary>
    Public Property EndDate() As Date
        Get
            Return m_EndDate
        End Get
        Set(ByVal Value As Date)
            m_EndDate = Value.Date
        End Set
    End Property
#End Region

#Region "Events"
    ''' <summary>
    ''' Toggles the shared calendar for the From box; Top 56 is the value Cal1_DateChanged matches
    ''' to route the pick to txtDtFrom, so both numbers must change together.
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
                Cal1.SetDate(Utility.AccountingTimeStamp)
            End If

            Cal1.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Routes the pick by the calendar's Y position, then re-reads both boxes and clamps them.
    ''' Example: audit 5 Mar, From picked as 1 Mar and To 3 Mar gives start 5 Mar, then end raised
    ''' to 5 Mar.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Select Case Cal1.Location.Y
            Case 56
                txtDtFrom.Text = e.Start.ToShortDateString
            Case 96
                txtDtTo.Text = e.End.ToShortDateString
        End Select
        If IsDate(Trim(txtDtFrom.Text)) Then m_StartDate = CDate(Trim(txtDtFrom.Text))
        If (m_AuditDate > m_StartDate) Then m_StartDate = m_AuditDate
        If IsDate(Trim(txtDtTo.Text)) Then m_EndDate = CDate(Trim(txtDtTo.Text))
        If m_StartDate > m_EndDate Then m_EndDate = m_StartDate
        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString
        Cal1.Visible = False
        Cal1.Enabled = False
        Cal1.SendToBack()
    End Sub

    ''' <summary>
    ''' Translation runs first so the header texts and images are in place before the grid copies
    ''' the captions.
    ''' </summary>
    Private Sub frm_SYAvailStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        m_bLoading = True
        ' Set default Dates
        m_AuditDate = Business.Utility.AccountingTimeStamp.Date
        If m_StartDate < m_AuditDate Then m_StartDate = m_AuditDate
        ' Example: with neither date set and an audit date of 10 Jan, start becomes 10 Jan and end
        ' 23 Jan, a 14-day inclusive range.
        If m_EndDate < m_AuditDate Then m_EndDate = m_StartDate.AddDays(13)
        txtDtFrom.Text = m_StartDate.ToShortDateString
        txtDtTo.Text = m_EndDate.ToShortDateString
        ' Must run before SetupGrid, whose VM RT data map is built from marrRoomType.
        SetupComboBox()
        cboStatus.SelectedIndex = 0             ' Default to Open Search Option  
        cboPlanCode.SelectedValue = m_StartPlanCodeID
        SetupGrid()
        m_bLoading = False
    End Sub

    ''' <summary>
    ''' Only the room-type list gets the blank first entry; the plan-code list is bound as returned.
    ''' </summary>
    Private Sub SetupComboBox()
        marrRoomType = Business.Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        marrRoomType.Insert(0, New Business.ComboArray("", 0))

        marrPlanCode = Business.Utility.BuildComboArray("SY_PlanCode", "PlanCode", "SY_PlanCodeID", "", "", "UpdateCRSStatus=1", "PlanCode", True)
        cboPlanCode.DataSource = marrPlanCode
        cboPlanCode.DisplayMember = "Description"
        cboPlanCode.ValueMember = "ID"

        AddHandler cboPlanCode.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from SynXis with five columns: hidden SY room type ID, Apply checkbox, VM
    ''' room type shown through the data map, SY room type and qualifier. Data row r of m_dtRT goes
    ''' to grid row r+1, under the header row.
    ''' </summary>
    Private Sub SetupGrid()
        Dim iRow As Integer
        Dim aDictionary As New Collections.Specialized.ListDictionary

        Me.grdSyRT.Clear()
        Me.grdSyRT.Rows.Count = 1
        m_dtRT = SynXis.RoomTypeSelectGrid()
        m_dv = New DataView(m_dtRT)
        Me.grdSyRT.Cols.Count = 5
        ' Rows are preset here, and Rows.Add in the loop appends more, so the count is trimmed
        ' again after the loop.
        Me.grdSyRT.Rows.Count = m_dtRT.Rows.Count + 1
        Me.grdSyRT.Cols(0).AllowEditing = False
        Me.grdSyRT.Cols(0).Visible = False
        Me.grdSyRT.Cols(1).AllowEditing = True
        Me.grdSyRT.Cols(1).Visible = True
        Me.grdSyRT.Cols(2).AllowEditing = False
        Me.grdSyRT.Cols(3).AllowEditing = False
        Me.grdSyRT.Cols(4).AllowEditing = False
        Me.grdSyRT.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Me.grdSyRT.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Me.grdSyRT.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Me.grdSyRT.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Me.grdSyRT.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        Me.grdSyRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Me.grdSyRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Me.grdSyRT.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

        Me.grdSyRT.Cols(1).Width = 80
        Me.grdSyRT.Cols(2).Width = 80
        Me.grdSyRT.Cols(3).Width = 90
        Me.grdSyRT.Cols(4).Width = 90

        Me.grdSyRT(0, 1) = m_sMsg_5_UC_APPLY
        Me.grdSyRT(0, 2) = m_sMsg_5_UC_VM_RT
        Me.grdSyRT(0, 3) = m_sMsg_5_UC_SY_RT
        Me.grdSyRT(0, 4) = m_sMsg_7_UC_AMENITY
        modUtilities.PaintGrid(Me.grdSyRT, 0, 1, 0, Me.grdSyRT.Cols.Count - 1, -1, -1, -1, -1)
        ' Sorting is allowed, so grid rows stop matching table rows by position; AfterEdit
        ' therefore matches on the hidden ID in column 0.
        Me.grdSyRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        Me.grdSyRT.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Superscript

        iRow = 0
        Me.grdSyRT.Cols(0).DataType = GetType(System.Int32)
        Me.grdSyRT.Cols(1).DataType = GetType(System.Boolean)
        Me.grdSyRT.Cols(2).DataType = GetType(System.Int32)
        Me.grdSyRT.Cols(3).DataType = GetType(System.String)
        Me.grdSyRT.Cols(4).DataType = GetType(System.String)
        While iRow < m_dtRT.Rows.Count
            Me.grdSyRT.Rows.Add()
            Me.grdSyRT(iRow + 1, 0) = CType(m_dtRT.Rows(iRow).Item("SY_RoomTypeID"), Integer)
            Me.grdSyRT(iRow + 1, 1) = False
            Me.grdSyRT(iRow + 1, 2) = CType(m_dtRT.Rows(iRow).Item("VM_RoomTypeID"), Integer)
            Me.grdSyRT(iRow + 1, 3) = CType(m_dtRT.Rows(iRow).Item("SY_RoomType"), String)
            Me.grdSyRT(iRow + 1, 4) = CType(m_dtRT.Rows(iRow).Item("RoomQualifier"), String)
            iRow = iRow + 1
        End While
        ' Drops the surplus rows appended by Rows.Add, leaving the header plus one row per table
        ' row.
        Me.grdSyRT.Rows.Count = iRow + 1

        ' Set up room type data map.
        Dim objRT As ComboArray
        ' ListDictionary.Add throws on a duplicate key, so the room-type list must not repeat an
        ' ID.
        For Each objRT In marrRoomType
            aDictionary.Add(objRT.ID, Trim(objRT.Description))
        Next
        Me.grdSyRT.Cols(2).DataMap = aDictionary
        Me.grdSyRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Me.grdSyRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    ''' <summary>
    ''' Sends the chosen status for every ticked room type over the date range, then always closes
    ''' the form, whether or not anything was sent.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Dim oRow As System.Data.DataRowView
        Dim IsCBD As Boolean = False
        Dim sStatus As String
        Dim iStatus As Integer
        Dim aCurFirst As Date
        Dim iCRSStatusID As Integer
        Dim iPlanCodeID As Integer
        Dim iNumNights As Integer
        Dim strCmd As String
        Dim TmpDate As Date

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Accounting date at midnight, reached by a short-date round trip; used as the floor for
        ' the start date.
        TmpDate = CDate(Utility.AccountingTimeStamp.ToShortDateString)
        ' A plan code of -1 is sent as RACK below; the other lookups in the day loop use the ID
        ' from GetDiscountCodeIDByPlanCodeID.
        If cboPlanCode.SelectedValue <> -1 Then
            iPlanCodeID = SynXis.GetDiscountCodeIDByPlanCodeID(CInt(cboPlanCode.SelectedValue))
        Else
            iPlanCodeID = -1
        End If

        ' If either box does not hold a date, nothing is sent.
        If IsDate(Trim(txtDtFrom.Text)) Then
            m_StartDate = CDate(Trim(txtDtFrom.Text))
            If TmpDate > m_StartDate Then m_StartDate = TmpDate
            If IsDate(Trim(txtDtTo.Text)) Then
                m_EndDate = CDate(Trim(txtDtTo.Text))
                If m_StartDate > m_EndDate Then m_EndDate = m_StartDate

                ' OPEN maps to status 0 and any other choice to 3. Under Option Compare Text the
                ' comparison ignores case.
                If Trim(UCase(cboStatus.Text)) = m_sMsg_4_UC_OPEN Then iCRSStatusID = 0 Else iCRSStatusID = 3

                ' Verify communications is up
                If (Globals.LicenseKey.CRSynXis AndAlso Not Globals.DeviceServer.isDevActive("CRY", 15000)) Then
                    MsgBox(m_sMsg_51_Could_not_Connect_to_SynXis_Device_Upd, MsgBoxStyle.OkOnly, m_sMsg_14_Update_Failed)
                Else
                    ' Send SynXis any room types that are selected.
                    m_dv.RowStateFilter = DataViewRowState.CurrentRows
                    ' Keeps only ticked rows; the filter must be set here because AfterEdit leaves
                    ' its own filter behind.
                    m_dv.RowFilter = "Selected <> 0"
                    m_dv.Sort = ""
                    For Each oRow In m_dv
                        aCurFirst = m_StartDate
                        ' Inclusive night count: 1 Mar to 3 Mar gives a DateDiff of -2, absolute
                        ' 2, plus 1, so 3 nights.
                        iNumNights = CInt(Math.Abs(DateDiff(DateInterval.Day, m_EndDate, m_StartDate)) + 1)
                        If cboPlanCode.SelectedValue = -1 Then
                            strCmd = SynXis.SY_PSTATUS_1Up(m_StartDate, m_EndDate, CInt(oRow.Item("VM_RoomTypeID")), "RACK", _
                                Trim(UCase(cboStatus.Text)), iNumNights)
                        Else
                            strCmd = SynXis.SY_PSTATUS_1Up(m_StartDate, m_EndDate, CInt(oRow.Item("VM_RoomTypeID")), Trim(cboPlanCode.Text), _
                                Trim(UCase(cboStatus.Text)), iNumNights)
                        End If

                        'SY AVAIL
                        If Not strCmd = "" Then Globals.DeviceServer.sbSendSY(enFNCodesToSY.WB_Command, strCmd)

                        ' Walks each day from start to end inclusive, for this room type.
                        While aCurFirst <= m_EndDate
                            'STATUS
                            SynXis.UpdateSyAvailStatus(aCurFirst, CInt(oRow.Item("VM_RoomTypeID")), iPlanCodeID, iCRSStatusID)
                            'If Status is OPEN then resend any restriction for the day
                            If iCRSStatusID <= 0 Then
                                Dim NumNights As Integer = 1
                                Dim RoomTypeID As Integer
                                ' With per-room-type minimum stays the lookups use this room type;
                                ' otherwise they use -1.
                                If (TwoWay.MinNightStayByRT) Then
                                    RoomTypeID = CInt(oRow.Item("VM_RoomTypeID"))
                                Else
                                    RoomTypeID = -1
                                End If
                                iStatus = SynXis.GetAvailStatusByDate(aCurFirst, RoomTypeID, iPlanCodeID)
                                ' Only codes 1, 4 and 5 set IsCBD, so only those are resent as a
                                ' one-day command. Codes 0, 2 and 3, and any unlisted code, send
                                ' nothing for the day.
                                Select Case iStatus
                                    Case 0
                                        sStatus = "OPEN"
                                        IsCBD = False
                                    Case 1
                                        sStatus = "SOFT_CLOSE"
                                        ' These night lookups take the combo's plan code ID
                                        ' directly, not iPlanCodeID.
                                        NumNights = SynXis.GetNumNightsSoftClose(aCurFirst, RoomTypeID, CInt(cboPlanCode.SelectedValue))
                                        IsCBD = True
                                    Case 2
                                        sStatus = "CLOSE"
                                        NumNights = SynXis.GetNumNightsClose(aCurFirst, RoomTypeID, CInt(cboPlanCode.SelectedValue))
                                        IsCBD = False
                                    Case 3
                                        sStatus = "CLOSE"
                                        IsCBD = False
                                    Case 4
                                        sStatus = "MLOS"
                                        NumNights = SynXis.GetNumNightsClose(aCurFirst, RoomTypeID, CInt(cboPlanCode.SelectedValue))
                                        IsCBD = True
                                    Case 5
                                        sStatus = "CTA"
                                        NumNights = 1
                                        IsCBD = True
                                End Select

                                If IsCBD Then
                                    strCmd = SynXis.SY_PSTATUS_1Up(aCurFirst, aCurFirst, CInt(oRow.Item("VM_RoomTypeID")), _
                                                If(cboPlanCode.SelectedValue = -1, "RACK", Trim(cboPlanCode.Text)), sStatus, NumNights)
                                    If Not strCmd = "" Then Globals.DeviceServer.sbSendSY(enFNCodesToSY.WB_Command, strCmd)
                                Else
                                    strCmd = ""
                                End If

                                ' Clears the per-day values so the next day starts from no
                                ' restriction.
                                strCmd = ""
                                IsCBD = False
                                iStatus = 0
                            End If
                            aCurFirst = aCurFirst.AddDays(1)
                        End While
                    Next
                End If
            End If
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        Me.Close()
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    ''' <summary>
    ''' Toggles the shared calendar for the To box; Top 96 routes the pick to txtDtTo. The calendar
    ''' is seeded from To, else From, else the accounting date.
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
                Cal1.SetDate(Utility.AccountingTimeStamp)
            End If

            Cal1.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Copies an Apply tick into the Selected column of every table row whose SY_RoomTypeID matches
    ''' the hidden column 0 of the edited row. This keeps working after the grid is sorted, and it
    ''' leaves m_dv filtered to that ID.
    ''' </summary>
    Private Sub grdSyRT_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdSyRT.AfterEdit
        Dim oDRV As System.Data.DataRowView
        If e.Col = 1 Then
            m_dv.RowStateFilter = DataViewRowState.CurrentRows
            m_dv.RowFilter = "SY_RoomTypeID=" & Me.grdSyRT(e.Row, 0)
            For Each oDRV In m_dv
                oDRV.BeginEdit()
                oDRV.Item("Selected") = CBool(Me.grdSyRT(e.Row, 1))
                oDRV.EndEdit()
            Next
        End If
    End Sub
#End Region

End Class
