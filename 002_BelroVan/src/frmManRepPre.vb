' Shows a preventive-maintenance analysis report filtered by room, common area, maintenance item,
' assignee, assignment date range and completion status. The constructor applies the caption
' strings and Load fills the filter combos, sets default dates and runs the first refresh.
' pbRefresh_Click turns the current selections into a WHERE-clause string, fetches rows through
' Business.Maintenance into mdtPreMaint, and RefreshReport binds that table and seven parameters
' to a Crystal report in the viewer. One popup calendar serves both date boxes, and
' _lastSelectedCalendarButton records which box it should fill. With Option Compare Text, every
' string comparison here, including the combo sentinel checks and Select Case, ignores case.
Option Compare Text
Imports BelroVan.Business
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business.Globals
Imports CrystalDecisions.Shared

Public Class frmManRepPre

    ''' <summary>
    ''' These strings serve both as captions and as sentinel values that pbRefresh_Click compares
    ''' against combo text, so changing one changes both the display and the filter logic.
    ''' </summary>
    Public m_sMsg_Invalid_date As String = "Invalid date!"
    Public m_sMsg_All As String = "All"
    Public m_sMsg_Exclude As String = "Exclude"
    Public m_sMsg_COMPLETED As String = "COMPLETED"
    Public m_sMsg_PENDING As String = "PENDING"
    Public m_sMsg_PREVENTIVE_MAINTENANCE_AN As String = "PREVENTIVE MAINTENANCE ANALYSIS"
    Public m_sMsg_STATUS As String = "STATUS"
    Public m_sMsg_PREVENT_ITEM As String = "PREVENT ITEM"
    Public m_sMsg_END_DATE As String = "END DATE"
    Public m_sMsg_START_DATE As String = "START DATE"
    Public m_sMsg_ASSIGNED_TO As String = "ASSIGNED TO"
    Public m_sMsg_COMMON_AREA As String = "COMMON AREA"
    Public m_sMsg_Room As String = "Room"

#Region " Declarations "
    ''' <summary>
    ''' Holds the most recent query result; RefreshReport binds whatever this holds at call time, so
    ''' it must be refilled before that call.
    ''' </summary>
    Private mdtPreMaint As New DataTable
    Private marrRooms As ArrayList
    Private marrCommonAreas As ArrayList
    Private marrMaintItem As ArrayList
    Private marrAssignedTo As ArrayList
    Private m_rpt As ReportDocument
    ''' <summary>
    ''' Untyped, so it holds the picture box that last opened the calendar; Cal1_DateSelected
    ''' compares it to pbCalStart and pbCalEnd to pick the target text box.
    ''' </summary>
    Private _lastSelectedCalendarButton
#End Region

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'Translate Form
        Translate.TranslateForm(Me)

        GroupBox1.Text = m_sMsg_PREVENTIVE_MAINTENANCE_AN
        ' Keeps All first so that SelectedIndex 0 in Load means no status filter.
        cboStatus.Items.AddRange(New Object() {m_sMsg_All, m_sMsg_COMPLETED, m_sMsg_PENDING})


        Label1.Text = m_sMsg_STATUS
        lblMaintItem.Text = m_sMsg_PREVENT_ITEM
        lblEndDate.Text = m_sMsg_END_DATE
        lblStartDate.Text = m_sMsg_START_DATE
        lblAssignedTo.Text = m_sMsg_ASSIGNED_TO
        lblCommonArea.Text = m_sMsg_COMMON_AREA
        lblRoom.Text = m_sMsg_Room & " #"

    End Sub

    Private Sub frmManWorSea_Load(sender As Object, e As EventArgs) Handles Me.Load

        SetupcboBoxes()
        ' SetupcboBoxes inserts All at 0 and then Exclude at 0, which pushes All to index 1, so
        ' index 1 starts both combos unfiltered.
        cboRoom.SelectedIndex = 1
        cboCommonArea.SelectedIndex = 1
        cboStatus.SelectedIndex = 0 'ALL
        ' The start date defaults to the first day of the current system period and the end date
        ' to AccountingTimeStamp.
        Dim intPeriod As Integer = GetSysCurrentPeriod()
        txtstartDate.Text = PeriodStartDate(intPeriod).ToShortDateString
        txtEndDate.Text = AccountingTimeStamp.ToShortDateString

        ' Runs the query once on open; the handler ignores its arguments, so passing Nothing is
        ' harmless.
        pbRefresh_Click(Nothing, Nothing)

    End Sub

    Private Sub RefreshReport()

        ' The viewer is hidden and detached from its old report and parameters before the new
        ' report is built, so a stale report is never left showing while this runs.
        Cursor.Current = Cursors.WaitCursor
        m_CrystalViewer.Visible = False
        m_CrystalViewer.ReportSource = Nothing
        m_CrystalViewer.ParameterFieldInfo = Nothing
        m_rpt = Nothing
        m_rpt = ReportFactory.Get("MaintPreMainItems", False, False)

        ' Each of the seven parameters gets one discrete value, and each ParameterFieldName must
        ' match a parameter name defined in the report.
        Dim crParams As ParameterFields = New ParameterFields
        Dim crHotelName As ParameterField = New ParameterField
        Dim crStartDate As ParameterField = New ParameterField
        Dim crEndDate As ParameterField = New ParameterField
        Dim crClerk As ParameterField = New ParameterField
        Dim crDisLoc As ParameterField = New ParameterField
        Dim crDisFormat As ParameterField = New ParameterField
        Dim crDisCurrSymb As ParameterField = New ParameterField

        Dim crHotelNameDiscreteVal As ParameterDiscreteValue = New ParameterDiscreteValue
        Dim crStartDateDiscreteVal As ParameterDiscreteValue = New ParameterDiscreteValue
        Dim crEndDateDiscreteVal As ParameterDiscreteValue = New ParameterDiscreteValue
        Dim crClerkDiscreteVal As ParameterDiscreteValue = New ParameterDiscreteValue
        Dim crDisLocDiscreteVal As ParameterDiscreteValue = New ParameterDiscreteValue
        Dim crDisFormatDiscreteVal As ParameterDiscreteValue = New ParameterDiscreteValue
        Dim crDisCurrSymbDiscreteVal As ParameterDiscreteValue = New ParameterDiscreteValue

        crHotelName.ParameterFieldName = "HotelName"
        crStartDate.ParameterFieldName = "StartDate"
        crEndDate.ParameterFieldName = "EndDate"
        crClerk.ParameterFieldName = "Clerk"
        crDisLoc.ParameterFieldName = "ReportLocation"
        crDisFormat.ParameterFieldName = "DateFormat"
        crDisCurrSymb.ParameterFieldName = "CurrSymb"

        ' The hotel name and the current date are joined into a single string and passed as one
        ' parameter.
        crHotelNameDiscreteVal.Value = GetHotelName() & Globals.VM_Date._Now
        crStartDateDiscreteVal.Value = txtstartDate.Text
        crEndDateDiscreteVal.Value = txtEndDate.Text
        crClerkDiscreteVal.Value = Globals.VM_EmpLogIn.EmpLogIn
        Dim l_strTrans As String = Translate.TranslatePhrase(Nothing, "sRep_MAINTENANCE")
        ' Falls back to the untranslated word when no translation exists for the phrase key.
        If Len(l_strTrans) > 0 Then
            crDisLocDiscreteVal.Value = l_strTrans
        Else
            crDisLocDiscreteVal.Value = "MAINTENANCE"
        End If

        crDisFormatDiscreteVal.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat
        crDisCurrSymbDiscreteVal.Value = Globals.VM_Format.CurrSymb(True)

        crHotelName.CurrentValues.Add(crHotelNameDiscreteVal)
        crStartDate.CurrentValues.Add(crStartDateDiscreteVal)
        crEndDate.CurrentValues.Add(crEndDateDiscreteVal)
        crClerk.CurrentValues.Add(crClerkDiscreteVal)
        crDisLoc.CurrentValues.Add(crDisLocDiscreteVal)
        crDisFormat.CurrentValues.Add(crDisFormatDiscreteVal)
        crDisCurrSymb.CurrentValues.Add(crDisCurrSymbDiscreteVal)

        crParams.Add(crHotelName)
        crParams.Add(crStartDate)
        crParams.Add(crEndDate)
        crParams.Add(crClerk)
        crParams.Add(crDisLoc)
        crParams.Add(crDisFormat)
        crParams.Add(crDisCurrSymb)

        ' The report gets the table filled by pbRefresh_Click; the parameters are applied through
        ' the viewer, not the report object.
        m_rpt.SetDataSource(mdtPreMaint)

        m_CrystalViewer.ParameterFieldInfo = crParams
        m_CrystalViewer.ReportSource = m_rpt
        m_CrystalViewer.Zoom(1)
        m_CrystalViewer.Visible = True
        m_CrystalViewer.ShowFirstPage()

        Cursor.Current = Cursors.Arrow


    End Sub
    ''' <summary>
    ''' Room and common area receive both Exclude and All at the top, with Exclude at index 0; the
    ''' item and assignee lists get only All. Each combo binds the Description and ID members of
    ''' ComboArray.
    ''' </summary>
    Private Sub SetupcboBoxes()

        'Building Room#
        marrRooms = BuildComboArray("Room", "RoomNumber", "RoomID", "", "", "", "", True)
        marrRooms.Insert(0, New ComboArray(m_sMsg_All))
        marrRooms.Insert(0, New ComboArray(m_sMsg_Exclude))
        cboRoom.DataSource = marrRooms
        cboRoom.DisplayMember = "Description"
        cboRoom.ValueMember = "ID"
        AddHandler Me.cboRoom.KeyDown, AddressOf Utility.ComboKeyDown

        'Building Common Area
        marrCommonAreas = BuildComboArray("MaintCommonArea", "Description", "CommonAreaCodeID", "", "", "", "", True)
        marrCommonAreas.Insert(0, New ComboArray(m_sMsg_All))
        marrCommonAreas.Insert(0, New ComboArray(m_sMsg_Exclude))
        cboCommonArea.DataSource = marrCommonAreas
        cboCommonArea.DisplayMember = "Description"
        cboCommonArea.ValueMember = "ID"
        AddHandler Me.cboCommonArea.KeyDown, AddressOf Utility.ComboKeyDown

        'Building Prevent Item
        marrMaintItem = BuildComboArray("MaintPreventativeItem", "Description", "PreventativeItemID", "", "", "", "", True)
        marrMaintItem.Insert(0, New ComboArray(m_sMsg_All))
        cboMaintenanceItem.DataSource = marrMaintItem
        cboMaintenanceItem.DisplayMember = "Description"
        cboMaintenanceItem.ValueMember = "ID"
        AddHandler Me.cboMaintenanceItem.KeyDown, AddressOf Utility.ComboKeyDown

        'Building Assigned To
        marrAssignedTo = BuildComboArray("SecEmployee", "LastName", "EmployeeID", "EmployeeID", "", "DeptID = 5", "", True)
        marrAssignedTo.Insert(0, New ComboArray(m_sMsg_All))
        cboAssignedTo.DataSource = marrAssignedTo
        cboAssignedTo.DisplayMember = "Description"
        cboAssignedTo.ValueMember = "ID"
        AddHandler Me.cboAssignedTo.KeyDown, AddressOf Utility.ComboKeyDown

    End Sub
    Private Sub txtStartDate_Validating(sender As Object, e As CancelEventArgs) Handles txtstartDate.Validating

        ' Cancelling keeps focus in the box until its text parses as a date.
        If Not IsDate(txtstartDate.Text) Then
            e.Cancel = True
        End If

    End Sub
    Private Sub txtEndDate_Validating(sender As Object, e As CancelEventArgs) Handles txtEndDate.Validating

        If Not IsDate(txtEndDate.Text) Then
            e.Cancel = True
        End If

    End Sub
    Private Sub pbRefresh_Click(sender As Object, e As EventArgs) Handles pbRefresh.Click

        'Selecting  data
        Dim l_strWhere As String = ""
        Dim l_strPre As String = ""

        ' Validating runs only when focus leaves a box, and Load calls this handler directly, so
        ' both dates are checked again here.
        If Not IsDate(txtstartDate.Text) Then
            MsgBox(m_sMsg_Invalid_date)
            Exit Sub
        End If

        If Not IsDate(txtEndDate.Text) Then
            MsgBox(m_sMsg_Invalid_date)
            Exit Sub
        End If

        'RoomNumber
        If Not Trim(cboRoom.Text) = m_sMsg_All Then
            ' Exclude selects rows without a room; any other entry matches exactly, with single
            ' quotes doubled so that O'Hara becomes 'O''Hara'.
            If Trim(cboRoom.Text) = m_sMsg_Exclude Then 'Exclude
                l_strWhere = " (RoomNumber IS NULL OR RoomNumber = '') "
                l_strPre = " AND "
            Else
                l_strWhere = "RoomNumber = '" & Replace(Trim(cboRoom.Text), "'", "''") & "'"
                l_strPre = " AND "
            End If
        End If

        'CommonArea
        If Trim(cboCommonArea.Text) = m_sMsg_Exclude Then 'Exclude
            l_strWhere = l_strWhere & l_strPre & " (CommonArea IS NULL OR CommonArea = '') "
            l_strPre = " AND "
        Else
            If Not Trim(cboCommonArea.Text) = m_sMsg_All Then
                l_strWhere = l_strWhere & l_strPre & " ( CommonArea = '" & Replace(Trim(cboCommonArea.Text), "'", "''") & "' ) "
                l_strPre = " AND "
            End If
        End If

        'MaintenanceItem
        If Not Trim(cboMaintenanceItem.Text) = m_sMsg_All Then
            l_strWhere = l_strWhere & l_strPre & " ( MaintenanceItem = '" & Replace(Trim(cboMaintenanceItem.Text), "'", "''") & "' ) "
            l_strPre = " AND "
        End If

        'AssignedTo
        If Not Trim(cboAssignedTo.Text) = m_sMsg_All Then
            ' The assignee uses LIKE with wildcards on both sides, so the selected name matches
            ' anywhere inside AssignedTo.
            l_strWhere = l_strWhere & l_strPre & " ( AssignedTo LIKE '%" & Replace(Trim(cboAssignedTo.Text), "'", "''") & "%' ) "
            l_strPre = " AND "
        End If

        'Start Date 
        If Trim(txtstartDate.Text) <> "" And IsDate(Trim(txtstartDate.Text)) Then
            l_strWhere = l_strWhere & l_strPre & " ( DateAssigned >= '" & Trim(VM_Date.ToSql(CDate(txtstartDate.Text))) & "' ) "
            l_strPre = " AND "
        End If

        'End Date
        If Trim(txtEndDate.Text) <> "" And IsDate(Trim(txtEndDate.Text)) Then
            l_strWhere = l_strWhere & l_strPre & " ( DateAssigned <= '" & Trim(VM_Date.ToSql(CDate(txtEndDate.Text))) & "' ) "
            l_strPre = " AND "
        End If

        'Status
        Select Case UCase(Trim(cboStatus.Text))
            Case m_sMsg_All
            Case m_sMsg_COMPLETED
                l_strWhere = l_strWhere & l_strPre & " ( CompletedDate IS NOT NULL ) "
                l_strPre = " AND "

            Case m_sMsg_PENDING
                l_strWhere = l_strWhere & l_strPre & " ( CompletedDate IS NULL ) "
                l_strPre = " AND "

        End Select

        ' The old table is cleared and then replaced by the newly returned one before the report
        ' is rebuilt.
        mdtPreMaint.Clear()
        mdtPreMaint = Business.Maintenance.Getvw_VM_ManPreMaintAnalysis(l_strWhere)

        RefreshReport()

    End Sub
    Private Sub pbRefresh_MouseEnter(sender As Object, e As EventArgs) Handles pbRefresh.MouseEnter
        ' The hover image is loaded on enter, and the paired leave handler restores the other
        ' image.
        pbRefresh.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub
    Private Sub pbRefresh_MouseLeave(sender As Object, e As EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub
    Private Sub pbPrint_MouseEnter(sender As Object, e As EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub
    Private Sub pbPrint_MouseLeave(sender As Object, e As EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub
    Private Sub pbCalStart_Click(sender As Object, e As EventArgs) Handles pbCalStart.Click

        _lastSelectedCalendarButton = sender

        ' Places the calendar relative to the clicked button; the calculator is disposed as soon
        ' as the position is read.
        Using positionCalculator As New CalendarPositionCalculator(DirectCast(sender, Control), Cal1)
            Cal1.Top = positionCalculator.GetTop()
            Cal1.Left = positionCalculator.GetLeft()
        End Using

        ' Visibility and Enabled both toggle, so a second click on the same button closes the
        ' calendar.
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled

        If Cal1.Visible Then
            ' The calendar opens on the date already in the box, or on AccountingTimeStamp when
            ' the text is not a date.
            If IsDate(Trim(txtstartDate.Text)) Then
                Cal1.SetDate(Trim(txtstartDate.Text))
            Else
                Cal1.SetDate(AccountingTimeStamp)
            End If
            Cal1.BringToFront()
        End If

    End Sub
    Private Sub pbCalEnd_Click(sender As Object, e As EventArgs) Handles pbCalEnd.Click

        _lastSelectedCalendarButton = sender

        Using positionCalculator As New CalendarPositionCalculator(DirectCast(sender, Control), Cal1)
            Cal1.Top = positionCalculator.GetTop()
            Cal1.Left = positionCalculator.GetLeft()
        End Using

        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled

        If Cal1.Visible Then
            If IsDate(Trim(txtEndDate.Text)) Then
                Cal1.SetDate(Trim(txtEndDate.Text))
            Else
                Cal1.SetDate(AccountingTimeStamp)
            End If
            Cal1.BringToFront()
        End If

    End Sub
#Region "Calendar Events"
    Private Sub Cal1_DateSelected(sender As Object, e As DateRangeEventArgs) Handles Cal1.DateSelected

        Dim selected As Boolean = True

        ' Comparing True with the Equals result takes the first branch only when the start button
        ' opened the calendar, and the second only for the end button.
        If selected = _lastSelectedCalendarButton.Equals(Me.pbCalStart) Then
            txtstartDate.Text = e.Start.ToShortDateString()
        ElseIf selected = _lastSelectedCalendarButton.Equals(Me.pbCalEnd) Then
            txtEndDate.Text = e.Start.ToShortDateString()
        End If

        ' The calendar closes after any selection, whichever box it filled.
        Cal1.Enabled = False
        Cal1.Visible = False

    End Sub
#End Region
    Private Sub txtstartDate_TextChanged(sender As Object, e As EventArgs) Handles txtstartDate.TextChanged

    End Sub

    Private Sub txtEndDate_TextChanged(sender As Object, e As EventArgs) Handles txtEndDate.TextChanged

    End Sub
End Class
