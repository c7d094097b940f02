' Builds a maintenance work-order report, filtered by date range, room, common area, maintenance
' item, assignee and status, and shows it in a Crystal Reports viewer. On load the dates default
' to the start of the current period and the accounting timestamp, the combos are filled, and a
' refresh runs at once. pbRefresh_Click turns the filter controls into a SQL WHERE fragment and
' loads the matching rows into the shared DataTable. RefreshReport then binds that table and the
' header parameters to the viewer. One calendar control serves both date boxes, and the last
' clicked calendar button decides which box receives the picked date.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Shared

Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class frmManRepWor
    ''' <summary>
    ''' These sentinel texts are both inserted into the combos and compared against combo text in
    ''' pbRefresh_Click, so one value keeps both sides in step. Option Compare Text makes those
    ''' comparisons case-insensitive.
    ''' </summary>
    Public m_sMsg_0x000047ac_All As String = "All"
    Public m_sMsg_0x42e5b325_Exclude As String = "Exclude"
    Public m_sMsg_0xb8480053_COMPLETED As String = "COMPLETED"
    Public m_sMsg_0x541a0da7_PENDING As String = "PENDING"
    Public m_sMsg_Invalid_date As String = "Invalid date!"

    ''' <summary>
    ''' Holds the rows from the most recent refresh. pbRefresh_Click replaces it and RefreshReport
    ''' binds it as the report's data source.
    ''' </summary>
    Dim mdtvw_VM_ManWorkOrder As New DataTable

    Dim marrRooms, marrCommonAreas, marrMaintItem, marrAssignedTo As ArrayList

    Dim m_rpt As ReportDocument

    ''' <summary>
    ''' Set by both calendar-button handlers before the calendar is shown, and read in
    ''' Cal1_DateSelected to route the chosen date.
    ''' </summary>
    Dim _lastSelectedCalendarButton As Object

    ''' <summary>
    ''' SetupcboBoxes must run before the SelectedIndex assignments. "Exclude" is inserted at index
    ''' 0 after "All", so index 1 selects "All" for rooms and common areas. The initial refresh
    ''' therefore reports the whole current period.
    ''' </summary>
    Private Sub frmManWorSea_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim iCurrPeriod As Integer

        Globals.Translate.TranslateForm(Me)

        iCurrPeriod = Utility.GetSysCurrentPeriod()

        txtStartDate.Text = Utility.PeriodStartDate(iCurrPeriod).ToShortDateString()
        txtEndDate.Text = Utility.AccountingTimeStamp.ToShortDateString()

        SetupcboBoxes()
        cboRoom.SelectedIndex = 1
        cboCommonArea.SelectedIndex = 1
        cboStatus.SelectedIndex = 0

        ' The handler never reads sender or e, so passing Nothing for both is harmless.
        pbRefresh_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' A new report document is fetched on every refresh. It is bound to whatever rows
    ''' pbRefresh_Click last loaded.
    ''' </summary>
    Private Sub RefreshReport()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ''Instantiate the report
        m_rpt = ReportFactory.Get("MaintWorkOrder", False, False)

        ''Declare and Set the parameters to pass to the report
        Dim paramFields As New ParameterFields
        Dim hparamField As New ParameterField
        Dim sdparamField As New ParameterField
        Dim edparamField As New ParameterField
        Dim clerkparamField As New ParameterField
        Dim reploc As New ParameterField
        Dim datefmt As New ParameterField
        Dim currsy As New ParameterField
        Dim hparamDVal As New ParameterDiscreteValue
        Dim sdparamDVal As New ParameterDiscreteValue
        Dim edparamDVal As New ParameterDiscreteValue
        Dim clerkparamDVal As New ParameterDiscreteValue
        Dim replocDVal As New ParameterDiscreteValue
        Dim datefmtDVal As New ParameterDiscreteValue
        Dim currsydVal As New ParameterDiscreteValue
        hparamField.ParameterFieldName = "HotelName"
        sdparamField.ParameterFieldName = "StartDate"
        edparamField.ParameterFieldName = "EndDate"
        clerkparamField.ParameterFieldName = "Clerk"
        reploc.ParameterFieldName = "ReportLocation"
        datefmt.ParameterFieldName = "DateFormat"
        currsy.ParameterFieldName = "CurrSymb"
        ' The header parameter combines the hotel name and the current date into one string.
        hparamDVal.Value = Utility.GetHotelName & " " & Globals.VM_Date._Now
        sdparamDVal.Value = txtStartDate.Text
        edparamDVal.Value = txtEndDate.Text
        clerkparamDVal.Value = Globals.VM_EmpLogIn.EmpLogIn
        '2217 Use the language applicable 
        Dim linefeed As String = Globals.Translate.TranslatePhrase(Nothing, "sRep_MAINTENANCE")
        ' An empty translation falls back to the fixed English heading, so the location parameter
        ' is never blank.
        If Len(linefeed) > 0 Then
            replocDVal.Value = linefeed
        Else
            replocDVal.Value = "MAINTENANCE"
        End If
        datefmtDVal.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat
        currsydVal.Value = Globals.VM_Format.CurrSymb(True)
        hparamField.CurrentValues.Add(hparamDVal)
        sdparamField.CurrentValues.Add(sdparamDVal)
        edparamField.CurrentValues.Add(edparamDVal)
        clerkparamField.CurrentValues.Add(clerkparamDVal)
        reploc.CurrentValues.Add(replocDVal)
        datefmt.CurrentValues.Add(datefmtDVal)
        currsy.CurrentValues.Add(currsydVal)
        paramFields.Add(hparamField)
        paramFields.Add(sdparamField)
        paramFields.Add(edparamField)
        paramFields.Add(clerkparamField)
        paramFields.Add(reploc)
        paramFields.Add(datefmt)
        paramFields.Add(currsy)

        ''Assign data to the Report Viewer
        m_rpt.SetDataSource(mdtvw_VM_ManWorkOrder)
        ' The parameters are given to the viewer rather than to the report document, and they must
        ' be in place before ReportSource is assigned.
        Me.m_CrystalViewer.ParameterFieldInfo = paramFields
        Me.m_CrystalViewer.ReportSource = m_rpt
        Me.m_CrystalViewer.Zoom(1)
        Me.m_CrystalViewer.Visible = True
        Me.m_CrystalViewer.ShowFirstPage()
        ' DoEvents lets the viewer paint its first page before the wait cursor is cleared.
        Application.DoEvents()

        Cursor.Current = System.Windows.Forms.Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Room and common-area lists end up ordered "Exclude", "All", then the database rows, because
    ''' each insert goes to index 0. The item and assignee lists get only "All". The assignee list
    ''' is narrowed by the filter string passed as the sixth argument.
    ''' </summary>
    Private Sub SetupcboBoxes()
        marrRooms = Utility.BuildComboArray("Room", "RoomNumber", "RoomID", "", "", "", "", True)
        marrRooms.Insert(0, New ComboArray(m_sMsg_0x000047ac_All))
        marrRooms.Insert(0, New ComboArray(m_sMsg_0x42e5b325_Exclude))
        Me.cboRoom.DataSource = marrRooms
        Me.cboRoom.DisplayMember = "Description"
        Me.cboRoom.ValueMember = "ID"
        AddHandler Me.cboRoom.KeyDown, AddressOf Utility.ComboKeyDown

        marrCommonAreas = Utility.BuildComboArray("MaintCommonArea", "Description", "CommonAreaCodeID", "", "", "", "", True)
        marrCommonAreas.Insert(0, New ComboArray(m_sMsg_0x000047ac_All))
        marrCommonAreas.Insert(0, New ComboArray(m_sMsg_0x42e5b325_Exclude))
        cboCommonArea.DataSource = marrCommonAreas
        cboCommonArea.DisplayMember = "Description"
        cboCommonArea.ValueMember = "ID"
        AddHandler Me.cboCommonArea.KeyDown, AddressOf Utility.ComboKeyDown

        marrMaintItem = Utility.BuildComboArray("MaintItem", "Description", "MaintItemID", "", "", "", "", True)
        marrMaintItem.Insert(0, New ComboArray(m_sMsg_0x000047ac_All))
        Me.cboMaintenanceItem.DataSource = marrMaintItem
        Me.cboMaintenanceItem.DisplayMember = "Description"
        Me.cboMaintenanceItem.ValueMember = "ID"
        AddHandler Me.cboMaintenanceItem.KeyDown, AddressOf Utility.ComboKeyDown

        marrAssignedTo = Utility.BuildComboArray("SecEmployee", "LastName", "EmployeeID", "EmployeeID", "", "DeptID = 5", "", True)
        marrAssignedTo.Insert(0, New ComboArray(m_sMsg_0x000047ac_All))
        Me.cboAssignedTo.DataSource = marrAssignedTo
        Me.cboAssignedTo.DisplayMember = "Description"
        Me.cboAssignedTo.ValueMember = "ID"
        AddHandler Me.cboAssignedTo.KeyDown, AddressOf Utility.ComboKeyDown

    End Sub

    ''' <summary>
    ''' Cancelling keeps focus in the box until its text parses as a date. pbRefresh_Click repeats
    ''' the check because a click can reach it without validation running.
    ''' </summary>
    Private Sub txtStartDate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtStartDate.Validating
        If Not IsDate(txtStartDate.Text) Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txtEndDate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtEndDate.Validating
        If Not IsDate(txtEndDate.Text) Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' sSQLstuff is the connector: empty until the first clause is added, then " and ", so the
    ''' first clause never gets a leading AND. For example, room 101 with status PENDING and
    ''' everything else "All" gives "RoomNumber = '101' and OutofServiceDate &gt;= '…' and
    ''' OutofServiceDate &lt;= '…' AND ( CompletedDate IS NULL )".
    ''' </summary>
    Private Sub pbRefresh_Click(sender As System.Object, e As System.EventArgs) Handles pbRefresh.Click
        Dim sSQLstuff, sWhere As String
        Dim sStatus As String

        sSQLstuff = ""
        sWhere = ""

        If Not IsDate(txtStartDate.Text) Then
            MsgBox(m_sMsg_Invalid_date)
            Exit Sub
        End If

        If Not IsDate(txtEndDate.Text) Then
            MsgBox(m_sMsg_Invalid_date)
            Exit Sub
        End If

        ' "All" adds no room clause. "Exclude" keeps only orders with no room number, and any
        ' other text must match the room exactly.
        If cboRoom.Text <> m_sMsg_0x000047ac_All Then
            If cboRoom.Text = m_sMsg_0x42e5b325_Exclude Then
                sWhere = " RoomNumber IS NULL "
                sSQLstuff = " AND "
            Else
                ' The room number is matched exactly. Single quotes are doubled to keep the value
                ' inside the SQL literal.
                sWhere = "RoomNumber = '" & Replace(Trim(cboRoom.Text), "'", "''") & "'"
                sSQLstuff = " and "
            End If

        End If

        ' This follows the same three-way rule as rooms, applied to the Area column.
        If cboCommonArea.Text <> m_sMsg_0x000047ac_All Then
            If cboCommonArea.Text = m_sMsg_0x42e5b325_Exclude Then
                sWhere = sWhere & sSQLstuff & " Area IS NULL "
                sSQLstuff = " AND "
            Else
                sWhere = sWhere & sSQLstuff & "Area = '" & Replace(Trim(cboCommonArea.Text), "'", "''") & "'"
                sSQLstuff = " AND "
            End If

        End If

        ' Unlike room and area, this text is not trimmed before it is quoted.
        If cboMaintenanceItem.Text <> m_sMsg_0x000047ac_All Then
            sWhere = sWhere & sSQLstuff & "Description = '" & Replace(cboMaintenanceItem.Text, "'", "''") & "'"
            sSQLstuff = " and "
        End If

        If cboAssignedTo.Text <> m_sMsg_0x000047ac_All Then
            sWhere = sWhere & sSQLstuff & "AssignedTo = '" & Replace(cboAssignedTo.Text, "'", "''") & "'"
            sSQLstuff = " and "
        End If

        ' After the IsDate checks above, neither box is empty, so both inclusive bounds on
        ' OutofServiceDate are always added. CDate parses the text and ToSql formats it for the
        ' query.
        If txtStartDate.Text <> "" Then
            sWhere = sWhere & sSQLstuff & "OutofServiceDate >= '" & Globals.VM_Date.ToSql(CDate(txtStartDate.Text)) & "'"
            sSQLstuff = " and "
        End If

        If txtEndDate.Text <> "" Then
            sWhere = sWhere & sSQLstuff & "OutofServiceDate <= '" & Globals.VM_Date.ToSql(CDate(txtEndDate.Text)) & "'"
            sSQLstuff = " and "
        End If

        ' Status text not equal to "All", "COMPLETED" or "PENDING" adds no clause, which has the
        ' same effect as "All".
        sStatus = UCase(Trim(cboStatus.Text))

        If sStatus <> m_sMsg_0x000047ac_All Then
            If sStatus = m_sMsg_0xb8480053_COMPLETED Then
                sWhere = sWhere & sSQLstuff & " ( CompletedDate IS NOT NULL ) "
                sSQLstuff = " AND "
            ElseIf sStatus = m_sMsg_0x541a0da7_PENDING Then
                sWhere = sWhere & sSQLstuff & " ( CompletedDate IS NULL ) "
                sSQLstuff = " AND "
            End If
        End If

        ' The fetched table replaces the previous one before the report is rebuilt from it.
        mdtvw_VM_ManWorkOrder = Business.Maintenance.Getvw_VM_ManWorkOrderAnalysis(sWhere)

        RefreshReport()

    End Sub

    ''' <summary>
    ''' The button image swaps on hover, using the _B variant on enter and the _G variant on leave.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbRefresh.MouseEnter
        Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbRefresh.MouseLeave
        Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbPrint.MouseEnter
        Me.pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbPrint.MouseLeave
        Me.pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    ''' <summary>
    ''' The calendar is positioned next to the clicked button, then toggled, so a second click hides
    ''' it again. When shown, it starts at the box's date, or at the accounting timestamp if the
    ''' text is not a date.
    ''' </summary>
    Private Sub pbCalStart_Click(sender As Object, e As System.EventArgs) Handles pbCalStart.Click
        _lastSelectedCalendarButton = sender
        Using position = New CalendarPositionCalculator(DirectCast(sender, Control), Cal1)
            Cal1.Left = CInt(position.GetLeft())
            Cal1.Top = CInt(position.GetTop())
        End Using

        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled

        If Cal1.Visible Then
            If IsDate(Trim(txtStartDate.Text)) Then
                Cal1.SetDate(CDate(Trim(txtStartDate.Text)))
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp)
            End If
            Cal1.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' This mirrors pbCalStart_Click for the end date. The order of the Top and Left assignments
    ''' has no effect.
    ''' </summary>
    Private Sub pbCalEnd_Click(sender As Object, e As System.EventArgs) Handles pbCalEnd.Click
        _lastSelectedCalendarButton = sender
        Using position = New CalendarPositionCalculator(DirectCast(sender, Control), Cal1)
            Cal1.Top = CInt(position.GetTop())
            Cal1.Left = CInt(position.GetLeft())
        End Using

        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled

        If Cal1.Visible Then
            If IsDate(Trim(txtEndDate.Text)) Then
                Cal1.SetDate(CDate(Trim(txtEndDate.Text)))
            Else
                Cal1.SetDate(Utility.AccountingTimeStamp)
            End If
            Cal1.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' isCalendarStable is always True, so each test reduces to checking which button was clicked
    ''' last. The date is written with ToShortDateString, the same format used on load. The calendar
    ''' is then hidden and disabled so the next button click reopens it.
    ''' </summary>
    Private Sub Cal1_DateSelected(sender As Object, e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Dim isCalendarStable As Boolean = True
        If isCalendarStable = _lastSelectedCalendarButton.Equals(pbCalStart) Then
            txtStartDate.Text = e.Start.ToShortDateString
        ElseIf isCalendarStable = _lastSelectedCalendarButton.Equals(pbCalEnd) Then
            txtEndDate.Text = e.Start.ToShortDateString
        End If

        Cal1.Visible = False
        Cal1.Enabled = False
    End Sub

    Private Sub txtStartDate_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtStartDate.TextChanged

    End Sub
End Class
