' Shows one department's staff schedule for one week and lets the user assign shifts by dragging
' shift labels onto day cells, clear a shift with the Delete key, copy a week and print. Load
' reads the system date and week-start day from the supervisor parameters, builds the department
' and week lists, then fills the shift labels, the day statistics and the grid. Every week date is
' mdatStartDate plus seven times the selected week's ID. A shift being dragged travels as a
' SchedDnDArgs object. With Option Compare Text, string comparisons here, such as the date-format
' Select Case, ignore case.
Option Compare Text

Imports BelroVan.Business


Public Class frmFroSupStfSch

    ''' <summary>
    ''' Used as the grid caption for the name column and as the prefixes in the day statistics
    ''' labels.
    ''' </summary>
    Public m_sMsg_FULL_NAME As String = "FULL NAME"
    Public m_sMsg_Arrivals As String = "ARV", m_sMsg_Departures As String = "DEP"

#Region " Class Members "
    ''' <summary>
    ''' Drag payload passed from a shift label to the grid; the drop handler retrieves it by its
    ''' type, and a ShiftID of 0 means no shift and is not dropped.
    ''' </summary>
    Public Class SchedDnDArgs
        Private intShiftID As Integer = 0
        Public Property ShiftID() As Integer
            Get
                Return intShiftID
            End Get
            Set(ByVal Value As Integer)
                intShiftID = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Table currently bound to the grid; the print handler reuses it so the printout matches the
    ''' screen.
    ''' </summary>
    Private mdtStaffSched As DataTable
    Private marrDepartment As ArrayList
    ''' <summary>
    ''' Sixteen week entries whose ID is the week offset from mdatStartDate.
    ''' </summary>
    Private marrSchedDates As New ArrayList
    Private mdatAuditDate As Date
    ''' <summary>
    ''' First day of the week four weeks before the week holding the audit date.
    ''' </summary>
    Private mdatStartDate As Date
    ''' <summary>
    ''' Zero-based day number compared against DayOfWeek, where 0 is Sunday; a stored 2 becomes 1,
    ''' which is Monday.
    ''' </summary>
    Private mintWeekStartsOn As Integer
    ''' <summary>
    ''' Index i shows the department's i-th shift; index j in marrDayStats shows day j of the
    ''' selected week.
    ''' </summary>
    Private marrShiftLabels As New ArrayList
    Private marrDayStats As New ArrayList
    ''' <summary>
    ''' Stays False until Load has filled everything, so week changes made while the combo is bound
    ''' do not reload early.
    ''' </summary>
    Private mblnLoaded As Boolean = False
#End Region

#Region " Form Methods "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Must follow InitializeComponent, since the labels it collects are created there.
        OnFormNew()

        'Add any initialization after the InitializeComponent() call
        Globals.Translate.TranslateForm(Me)
    End Sub

    Private Sub OnFormNew()

        marrShiftLabels.Add(lblSched1)
        marrShiftLabels.Add(lblSched2)
        marrShiftLabels.Add(lblSched3)
        marrShiftLabels.Add(lblSched4)
        marrShiftLabels.Add(lblSched5)
        marrShiftLabels.Add(lblSched6)
        marrShiftLabels.Add(lblSched7)
        marrShiftLabels.Add(lblSched8)
        marrShiftLabels.Add(lblSched9)
        marrShiftLabels.Add(lblSched10)
        marrShiftLabels.Add(lblSched11)
        marrShiftLabels.Add(lblSched12)

        marrDayStats.Add(lblDayStat1)
        marrDayStats.Add(lblDayStat2)
        marrDayStats.Add(lblDayStat3)
        marrDayStats.Add(lblDayStat4)
        marrDayStats.Add(lblDayStat5)
        marrDayStats.Add(lblDayStat6)
        marrDayStats.Add(lblDayStat7)
    End Sub

#End Region

#Region " Private Methods "
    Private Sub frmFroSupStfSch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Needs at least one parameter row; Rows(0) fails on an empty table.
        Dim drSuperParms As DataRow = Supervisor.GetSuperParms().Rows(0)

        mdatAuditDate = CDate(drSuperParms.Item("SystemDate"))
        mintWeekStartsOn = CInt(drSuperParms.Item("WeekStartsOn")) - 1

        drSuperParms = Nothing

        ' The combos must be bound first because the three loaders read their SelectedValue.
        SetupComboBoxes()
        LoadShiftLabels()
        LoadDayStats()
        LoadScheduleGrid()

        mblnLoaded = True

        ' Index 4 is the week holding the audit date, since the list starts four weeks earlier;
        ' now that mblnLoaded is True, this selection reloads the stats and grid for that week.
        cboScheduleDates.SelectedIndex = 4
    End Sub

    Private Sub SetupComboBoxes()
        Dim intI As Integer
        Dim sWeekDates As String

        marrDepartment = Utility.BuildComboArray("Department", "Description", "DeptID", "DeptCode", "", "", "", True)
        cboDepartment.DataSource = marrDepartment
        cboDepartment.ValueMember = "ID"
        cboDepartment.DisplayMember = "Description"

        mdatStartDate = mdatAuditDate
        ' Steps back to the configured week start; with Monday as the start and a Wednesday audit
        ' date, it moves back two days.
        Do While mdatStartDate.DayOfWeek <> mintWeekStartsOn
            mdatStartDate = mdatStartDate.AddDays(-1)
        Loop

        ' Leaves the list with four past weeks, the current week and eleven later weeks.
        mdatStartDate = mdatStartDate.AddDays(-28)

        ' Each label reads "start-end", with the end six days after the start; the ID intI is the
        ' week offset.
        For intI = 0 To 15
            sWeekDates = mdatStartDate.AddDays(intI * 7).ToString(Globals.VM_Date.VM_DateInfo.dtDateFormat)
            sWeekDates = sWeekDates & "-"
            sWeekDates = sWeekDates & mdatStartDate.AddDays(intI * 7 + 6).ToString(Globals.VM_Date.VM_DateInfo.dtDateFormat)
            marrSchedDates.Add(New ComboArray(sWeekDates, intI))
        Next

        cboScheduleDates.DataSource = marrSchedDates
        cboScheduleDates.ValueMember = "ID"
        cboScheduleDates.DisplayMember = "Description"

    End Sub

    Private Sub LoadScheduleGrid()
        Dim sFormat As String
        Dim datWkStart As Date

        datWkStart = mdatStartDate.AddDays(CInt(cboScheduleDates.SelectedValue) * 7)
        mdtStaffSched = Supervisor.GetStaffSchedule(CInt(cboDepartment.SelectedValue), datWkStart)
        grdEmpSchedule.DataSource = mdtStaffSched
        ' A day-first short format gives day-first column captions; any other format falls back to
        ' month first.
        Select Case Globals.VM_Date.VM_DateInfo.dtShortFormat
            Case "dd/MM/yyyy" : sFormat = "dd/MM"
            Case "MM/dd/yyyy" : sFormat = "MM/dd"
            Case Else : sFormat = "MM/dd"
        End Select
        ' Column 1 holds the employee ID read by the drop and delete handlers, column 2 the name,
        ' and the even columns 4 to 16 the seven days from the week start; columns 0 and odd
        ' columns 3 to 15 are hidden.
        With grdEmpSchedule
            .Cols(0).Visible = False
            .Cols(1).Visible = False
            .Cols(3).Visible = False
            .Cols(5).Visible = False
            .Cols(7).Visible = False
            .Cols(9).Visible = False
            .Cols(11).Visible = False
            .Cols(13).Visible = False
            .Cols(15).Visible = False

            .Cols(2).Width = 119
            .Cols(2).Caption = m_sMsg_FULL_NAME

            .Cols(4).Width = 107
            .Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            ' Caption is the upper-case day abbreviation, a dash, then the day and month in
            ' sFormat.
            .Cols(4).Caption = UCase(datWkStart.ToString("ddd")) & " - " & datWkStart.ToString(sFormat)

            .Cols(6).Width = 107
            .Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(6).Caption = UCase(datWkStart.AddDays(1).ToString("ddd")) & " - " & datWkStart.AddDays(1).ToString(sFormat)

            .Cols(8).Width = 107
            .Cols(8).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(8).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(8).Caption = UCase(datWkStart.AddDays(2).ToString("ddd")) & " - " & datWkStart.AddDays(2).ToString(sFormat)

            .Cols(10).Width = 107
            .Cols(10).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(10).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(10).Caption = UCase(datWkStart.AddDays(3).ToString("ddd")) & " - " & datWkStart.AddDays(3).ToString(sFormat)

            .Cols(12).Width = 107
            .Cols(12).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(12).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(12).Caption = UCase(datWkStart.AddDays(4).ToString("ddd")) & " - " & datWkStart.AddDays(4).ToString(sFormat)

            .Cols(14).Width = 107
            .Cols(14).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(14).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(14).Caption = UCase(datWkStart.AddDays(5).ToString("ddd")) & " - " & datWkStart.AddDays(5).ToString(sFormat)

            .Cols(16).Width = 107
            .Cols(16).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(16).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(16).Caption = UCase(datWkStart.AddDays(6).ToString("ddd")) & " - " & datWkStart.AddDays(6).ToString(sFormat)
        End With

    End Sub

    ''' <summary>
    ''' Fills up to twelve labels from the department's shifts in row order and hides and clears any
    ''' label past the last shift.
    ''' </summary>
    Private Sub LoadShiftLabels()
        Dim dtShifts As DataTable
        Dim intI As Integer

        dtShifts = Supervisor.GetDeptShifts(CInt(cboDepartment.SelectedValue))

        For intI = 0 To marrShiftLabels.Count - 1
            With DirectCast(marrShiftLabels(intI), Label)
                If dtShifts.Rows.Count >= (intI + 1) Then
                    ' Shows StartTime1 to EndTime2 when EndTime2 has a value, otherwise StartTime1
                    ' to EndTime1.
                    If ((IsDBNull(dtShifts.Rows(intI).Item("EndTime2"))) OrElse _
                        (CStr(dtShifts.Rows(intI).Item("EndTime2")) = "")) Then
                        .Text = CStr(dtShifts.Rows(intI).Item("StartTime1")) & _
                        "-" & CStr(dtShifts.Rows(intI).Item("EndTime1"))

                    Else
                        .Text = CStr(dtShifts.Rows(intI).Item("StartTime1")) & _
                        "-" & CStr(dtShifts.Rows(intI).Item("EndTime2"))
                    End If
                    ' The drag handler reads this ShiftID back from Tag.
                    .Tag = CStr(dtShifts.Rows(intI).Item("ShiftID"))
                    .Visible = True
                Else
                    .Text = ""
                    .Tag = ""
                    .Visible = False
                End If
            End With

        Next

    End Sub

    ''' <summary>
    ''' Matches the seven days of the selected week against the returned rows with a single pointer
    ''' intJ, so the rows must come in date order.
    ''' </summary>
    Private Sub LoadDayStats()
        Dim sArrivals As String
        Dim sDepartures As String
        Dim dtDayStats As DataTable
        Dim intI As Integer
        Dim intJ As Integer
        Dim datCurrent As Date

        datCurrent = mdatStartDate.AddDays(CInt(cboScheduleDates.SelectedValue) * 7)
        dtDayStats = Supervisor.GetDayStats(datCurrent, 7)

        intJ = 0
        For intI = 0 To marrDayStats.Count - 1
            With DirectCast(marrDayStats(intI), Label)
                ' For example, with rows only for days 0 and 2, day 0 matches and intJ becomes 1,
                ' day 1 does not match the day-2 row and shows zeros, and day 2 then matches.
                If dtDayStats.Rows.Count > intJ Then
                    If CDate(dtDayStats.Rows(intJ).Item("StatDate")) = DateAdd(DateInterval.Day, intI, datCurrent) Then
                        sArrivals = Format(dtDayStats.Rows(intJ).Item("Arrivals"), "##0")
                        sDepartures = Format(dtDayStats.Rows(intJ).Item("Departures"), "##0")
                        ' Pads each count to three characters so the columns line up; "5" becomes
                        ' two spaces followed by "5".
                        .Text = m_sMsg_Arrivals & " " & Space(3 - Len(sArrivals)) & sArrivals & " " + _
                                m_sMsg_Departures & " " & Space(3 - Len(sDepartures)) & sDepartures
                        intJ += 1
                        ' Skips the zero text below, which is only for days with no matching row.
                        Continue For
                    End If
                End If
                .Text = m_sMsg_Arrivals & "   0 " & m_sMsg_Departures & "   0"
            End With
        Next
    End Sub

#End Region

#Region " Menu and Form Events "

    ''' <summary>
    ''' Only the shifts and the grid depend on the department; the day statistics are fetched
    ''' without one, so they are left as they are.
    ''' </summary>
    Private Sub cboDepartment_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDepartment.SelectionChangeCommitted
        LoadShiftLabels()
        LoadScheduleGrid()
    End Sub

    ''' <summary>
    ''' Starts a copy drag carrying the pressed label's ShiftID, taken from its Tag.
    ''' </summary>
    Private Sub lblSched_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
        lblSched1.MouseDown, lblSched2.MouseDown, lblSched3.MouseDown, _
        lblSched4.MouseDown, lblSched5.MouseDown, lblSched6.MouseDown, _
        lblSched7.MouseDown, lblSched8.MouseDown, lblSched9.MouseDown, _
        lblSched10.MouseDown, lblSched11.MouseDown, lblSched12.MouseDown

        Dim dataArgs As SchedDnDArgs = New SchedDnDArgs()
        Dim objSource As DataObject = New DataObject()

        dataArgs.ShiftID = CInt(CType(sender, Label).Tag)
        objSource.SetData(dataArgs)
        CType(sender, Label).DoDragDrop(objSource, DragDropEffects.Copy)

    End Sub

    ''' <summary>
    ''' Saves the dragged shift for the employee and day under the mouse, then reloads the grid.
    ''' </summary>
    Private Sub grdEmpSchedule_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdEmpSchedule.DragDrop
        Dim objDataType As Type
        Dim objDataArgs As SchedDnDArgs
        Dim objRetrieve As IDataObject
        Dim datShift As Date
        Dim blnDrop As Boolean = False
        Dim intEmpID As Integer

        objDataArgs = New SchedDnDArgs()
        objDataType = objDataArgs.GetType()

        objRetrieve = e.Data
        objDataArgs = CType(objRetrieve.GetData(objDataType), SchedDnDArgs)

        ' Accepts only a real shift dropped on a day column below the header row, the same test
        ' DragOver uses.
        If objDataArgs.ShiftID <> 0 Then
            If grdEmpSchedule.MouseCol > 3 Then
                If grdEmpSchedule.MouseRow > 0 Then
                    blnDrop = True
                End If
            End If
        End If

        If blnDrop Then
            ' Moves the current row to the drop row so the employee ID is read from that row.
            grdEmpSchedule.Row = grdEmpSchedule.MouseRow
            datShift = mdatStartDate.AddDays(CInt(cboScheduleDates.SelectedValue) * 7)
            ' Converts the day column to a day offset with (col-2)/2-1: column 4 gives 0, and
            ' column 16 gives 6.
            datShift = datShift.AddDays(((grdEmpSchedule.MouseCol - 2) / 2) - 1)
            intEmpID = CInt(grdEmpSchedule.GetData(grdEmpSchedule.Row, 1))

            Supervisor.UpdateSchedShift(objDataArgs.ShiftID, datShift, intEmpID)
            LoadScheduleGrid()
        End If

    End Sub

    ''' <summary>
    ''' Shows the copy cursor only when the payload is a SchedDnDArgs and the mouse is over a day
    ''' cell below the header; otherwise None blocks the drop.
    ''' </summary>
    Private Sub grdEmpSchedule_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdEmpSchedule.DragOver
        Dim objDataType As Type
        Dim objDataArgs As SchedDnDArgs

        objDataArgs = New SchedDnDArgs()
        objDataType = objDataArgs.GetType()

        If e.Data.GetDataPresent(objDataType) Then
            If grdEmpSchedule.MouseCol > 3 Then
                If grdEmpSchedule.MouseRow > 0 Then
                    e.Effect = DragDropEffects.Copy
                    Exit Sub
                End If
            End If
        End If

        e.Effect = DragDropEffects.None

    End Sub

    ''' <summary>
    ''' Delete on a filled day cell clears that employee's shift for that day by sending ShiftID 0,
    ''' using the same column-to-day offset as the drop handler.
    ''' </summary>
    Private Sub grdEmpSchedule_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdEmpSchedule.KeyUp
        Dim datShift As Date
        Dim intEmpID As Integer
        Dim intRowSave As Integer = grdEmpSchedule.Row
        Dim intColSave As Integer = grdEmpSchedule.Col

        If e.KeyCode = Keys.Delete Then
            If grdEmpSchedule.Row > 0 Then
                If grdEmpSchedule.Col > 3 Then
                    If Not IsDBNull(grdEmpSchedule.GetData(grdEmpSchedule.Row, grdEmpSchedule.Col)) Then
                        datShift = mdatStartDate.AddDays(CInt(cboScheduleDates.SelectedValue) * 7)
                        datShift = datShift.AddDays(((grdEmpSchedule.Col - 2) / 2) - 1)
                        intEmpID = CInt(grdEmpSchedule.GetData(grdEmpSchedule.Row, 1))

                        Supervisor.UpdateSchedShift(0, datShift, intEmpID)
                        LoadScheduleGrid()
                        ' Puts the selection back on the same cell after the grid is reloaded.
                        grdEmpSchedule.Row = intRowSave
                        grdEmpSchedule.Col = intColSave
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hover images for the copy button, swapped on enter and restored on leave.
    ''' </summary>
    Private Sub btnCopyWeek_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyWeek.MouseEnter
        btnCopyWeek.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_C")
    End Sub

    Private Sub btnCopyWeek_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyWeek.MouseLeave
        btnCopyWeek.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_G")
    End Sub

    ''' <summary>
    ''' Stays within the week list; changing the index fires SelectedIndexChanged, which reloads the
    ''' stats and grid.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If cboScheduleDates.SelectedIndex < (cboScheduleDates.Items.Count - 1) Then
            cboScheduleDates.SelectedIndex += 1
        End If
    End Sub

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        If cboScheduleDates.SelectedIndex > 0 Then
            cboScheduleDates.SelectedIndex -= 1
        End If
    End Sub

    ''' <summary>
    ''' Reloads only after Load has finished, as the mblnLoaded field describes.
    ''' </summary>
    Private Sub cboScheduleDates_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboScheduleDates.SelectedIndexChanged
        If mblnLoaded Then
            LoadDayStats()
            LoadScheduleGrid()
        End If
    End Sub

    ''' <summary>
    ''' The selected index equals the week offset because each week's ID equals its index, so the
    ''' dialog can work out the week from StartDate.
    ''' </summary>
    Private Sub btnCopyWeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyWeek.Click
        Dim dlgCopyWeek As New frmFroSupStfSchCW()

        If cboScheduleDates.SelectedIndex <> -1 Then
            dlgCopyWeek.DeptID = CInt(cboDepartment.SelectedValue)
            dlgCopyWeek.StartDate = mdatStartDate
            dlgCopyWeek.SelectedWeek = cboScheduleDates.SelectedIndex
            dlgCopyWeek.ShowDialog(Me)
        End If

    End Sub

    ''' <summary>
    ''' Hover images for the print button.
    ''' </summary>
    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub


    ''' <summary>
    ''' Prints the table currently shown, with a department header and the week's first and last
    ''' dates.
    ''' </summary>
    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        Dim repPrintSched As New SupPrintStaffSched

        Dim sParmList As String
        Dim datCurrent As Date = mdatStartDate.AddDays(CInt(cboScheduleDates.SelectedValue) * 7)

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        sParmList = " :  Department = " & Trim(cboDepartment.Text)

        ' Turning each date into a short date string and back drops any time part before printing.
        repPrintSched.PrintStaffSched(mdtStaffSched, sParmList, CDate(datCurrent.ToShortDateString), CDate(datCurrent.AddDays(6).ToShortDateString))

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Arrow

    End Sub

#End Region

End Class
