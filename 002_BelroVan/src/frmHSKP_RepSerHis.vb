' Builds a housekeeping service history report for a date range, optionally narrowed to one maid
' and one room, and shows it in a Crystal Reports viewer. On load the form is passed to the
' translator, the two date boxes get default dates and the maid and room combos are filled, each
' with a blank first entry that means no filter. Two calendar buttons share one calendar control,
' and the button clicked last decides which date box receives the picked date. Refresh loads the
' data, builds the report parameters, binds both to the viewer and renames the viewer's report
' tab.
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business
Imports CrystalDecisions.Shared

Public Class frmHSKP_RepSerHis
    ''' <summary>
    ''' Shown by RefreshReport when either date box does not parse as a date.
    ''' </summary>
    Public m_sMsg_0x20fb18ca_Invalid_Date_Range As String = "Invalid Date Range"
    ''' <summary>
    ''' Replaced on every refresh with the rows from HSKP.HSKP_ServiceHistoryReport and then set as
    ''' the report's data source.
    ''' </summary>
    Dim mdtHSKPReports_SerHis As New DataTable
    Dim dv As New DataView
    Dim dt As New DataTable
    ''' <summary>
    ''' Backing list for cboMaid; index 0 is the blank entry with ID 0.
    ''' </summary>
    Dim marrMaid As ArrayList
    ''' <summary>
    ''' Backing list for cboRoom; index 0 is the blank entry with ID 0.
    ''' </summary>
    Dim marrRoom As ArrayList
    Dim Go As Boolean
    Dim m_rpt As ReportDocument
    ''' <summary>
    ''' Set by btnCal1 or btnCal2 before the calendar opens, so Cal_DateSelected can route the
    ''' picked date to the matching text box.
    ''' </summary>
    Dim _lastSelectedCalendarButton As Object
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Globals.Culture.Init(Globals.Translate.LanguageID)
    End Sub

    Private Sub frmHSKP_RepSerHis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(CType(Me, Form))
        Go = True

        ' Dates are written in short date format so that IsDate and CDate can read them back in
        ' the calendar buttons and RefreshReport.
        txtStartDate.Text = Utility.PeriodStartDate(Utility.GetSysCurrentPeriod).ToShortDateString
        txtEndDate.Text = Utility.AccountingTimeStamp.ToShortDateString

        fillCboItem()
        fillCboRoom()
    End Sub

    Public Sub fillCboRoom()
        marrRoom = Utility.BuildComboArray("Room", "RoomNumber", "RoomID", "", "", "", "", True)
        ' The blank entry at position 0 lets RefreshReport treat SelectedIndex 0 as all rooms and
        ' send 0.
        marrRoom.Insert(0, New ComboArray("", 0))

        With cboRoom
            .DataSource = marrRoom
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With

        AddHandler Me.cboRoom.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    Private Sub fillCboItem()
        ' Same pattern as fillCboRoom: maid names are displayed and EmployeeID is the value, with
        ' a blank ID 0 entry placed first.
        marrMaid = Utility.BuildComboArray("vw_VM_HSKPMaid", "Name", "EmployeeID", "", "", "", "", True)
        marrMaid.Insert(0, New ComboArray("", 0))

        With cboMaid
            .DataSource = marrMaid
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With

        AddHandler Me.cboMaid.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    Private Sub btnCal1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCal1.Click
        _lastSelectedCalendarButton = sender
        ' The calendar is positioned relative to the clicked button, and the Using block disposes
        ' the calculator once both coordinates are read.
        Using calculator As New CalendarPositionCalculator(sender, Cal)
            Cal.Left = calculator.GetLeft()
            Cal.Top = calculator.GetTop()
        End Using
        ' Flipping Visible and Enabled makes a second click on the same button close the calendar,
        ' and the date is preset only when the click opened it.
        Cal.Visible = Not Cal.Visible
        Cal.Enabled = Not Cal.Enabled

        If Cal.Enabled Then
            ' The calendar opens on the current start date if the box holds a valid date;
            ' otherwise it opens on the accounting timestamp.
            If IsDate(Trim(txtStartDate.Text)) Then
                Cal.SetDate(CDate(Trim(txtStartDate.Text)))
            Else
                Cal.SetDate(Utility.AccountingTimeStamp())
            End If

            Cal.BringToFront()
        End If
    End Sub

    Private Sub btnCal2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCal2.Click
        _lastSelectedCalendarButton = sender
        Using calculator As New CalendarPositionCalculator(sender, Cal)
            Cal.Left = calculator.GetLeft()
            Cal.Top = calculator.GetTop()
        End Using
        Cal.Visible = Not Cal.Visible
        Cal.Enabled = Not Cal.Enabled

        If Cal.Enabled Then
            If IsDate(Trim(txtEndDate.Text)) Then
                Cal.SetDate(CDate(Trim(txtEndDate.Text)))
            Else
                Cal.SetDate(Utility.AccountingTimeStamp())
            End If

            Cal.BringToFront()
        End If
    End Sub

    Private Sub Cal_DateSelected(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles Cal.DateSelected
        Dim d1 As Date = e.Start
        Dim d2 As Date = e.End
        Dim isDayFocus = True
        ' isDayFocus is always True, so each test only checks which button opened the calendar.
        ' Only the start of the selected range is written.
        If isDayFocus = _lastSelectedCalendarButton.Equals(btnCal1) Then
            txtStartDate.Text = e.Start.ToShortDateString
        ElseIf isDayFocus = _lastSelectedCalendarButton.Equals(btnCal2) Then
            txtEndDate.Text = e.Start.ToShortDateString
        End If

        ' Hiding and disabling the calendar here means the next button click flips it back to
        ' open.
        Cal.Visible = False
        Cal.Enabled = False
    End Sub

    Private Sub RefreshReport()
        Dim MaidID As Integer
        Dim RoomID As Integer

        Cursor.Current = Cursors.WaitCursor
        ' SelectedValue is the ComboArray ID. The blank entry at index 0, or no selection, sends 0
        ' for that filter.
        If cboMaid.SelectedIndex > 0 Then MaidID = cboMaid.SelectedValue Else MaidID = 0
        If cboRoom.SelectedIndex > 0 Then RoomID = cboRoom.SelectedValue Else RoomID = 0

        ' Both dates must parse. Otherwise the message is shown and the method returns before any
        ' report is loaded. The dates are passed as the raw box text.
        If (IsDate(txtStartDate.Text) And IsDate(txtEndDate.Text)) Then
            mdtHSKPReports_SerHis = HSKP.HSKP_ServiceHistoryReport(txtStartDate.Text, txtEndDate.Text, MaidID, RoomID)
        Else
            MsgBox(m_sMsg_0x20fb18ca_Invalid_Date_Range)
            Exit Sub
        End If

        m_rpt = ReportFactory.Get("HSKPServiceHistory", False, False)
        Dim params As ParameterFields = New ParameterFields()
        Dim hotelName As ParameterField = New ParameterField()
        Dim startDate As ParameterField = New ParameterField()
        Dim endDate As ParameterField = New ParameterField()
        Dim clerk As ParameterField = New ParameterField()
        Dim Rep_Loc As ParameterField = New ParameterField()
        Dim Date_Format As ParameterField = New ParameterField()
        Dim v_HotelName As ParameterDiscreteValue = New ParameterDiscreteValue()
        Dim v_StartDate As ParameterDiscreteValue = New ParameterDiscreteValue()
        Dim v_EndDate As ParameterDiscreteValue = New ParameterDiscreteValue()
        Dim v_Clerk As ParameterDiscreteValue = New ParameterDiscreteValue()
        Dim v_Rep_Loc As ParameterDiscreteValue = New ParameterDiscreteValue()
        Dim v_Date_Format As ParameterDiscreteValue = New ParameterDiscreteValue()
        hotelName.ParameterFieldName = "HotelName"
        startDate.ParameterFieldName = "StartDate"
        endDate.ParameterFieldName = "EndDate"
        clerk.ParameterFieldName = "Clerk"
        Rep_Loc.ParameterFieldName = "ReportLocation"
        Date_Format.ParameterFieldName = "DateFormat"
        ' The HotelName parameter holds the hotel name and the value of Globals.VM_Date._Now,
        ' joined by a space.
        v_HotelName.Value = Utility.GetHotelName & " " & Globals.VM_Date._Now()
        v_StartDate.Value = txtStartDate.Text
        v_EndDate.Value = txtEndDate.Text
        v_Clerk.Value = Globals.VM_EmpLogIn.EmpLogIn
        Dim res_s30 As String
        ' The translated report location is used when it is non-empty; otherwise the literal HSKP
        ' is used.
        res_s30 = Globals.Translate.TranslatePhrase(Nothing, "sRep_HSKP")
        If Len(res_s30) > 0 Then
            v_Rep_Loc.Value = res_s30
        Else
            v_Rep_Loc.Value = "HSKP"
        End If
        v_Date_Format.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat
        hotelName.CurrentValues.Add(v_HotelName)
        startDate.CurrentValues.Add(v_StartDate)
        endDate.CurrentValues.Add(v_EndDate)
        clerk.CurrentValues.Add(v_Clerk)
        Rep_Loc.CurrentValues.Add(v_Rep_Loc)
        Date_Format.CurrentValues.Add(v_Date_Format)
        params.Add(hotelName)
        params.Add(startDate)
        params.Add(endDate)
        params.Add(clerk)
        params.Add(Rep_Loc)
        params.Add(Date_Format)
        ' The data goes to the report document, while the parameters are given to the viewer
        ' through ParameterFieldInfo.
        m_rpt.SetDataSource(mdtHSKPReports_SerHis)
        m_CrystalViewer.ParameterFieldInfo = params

        ' The tab title falls back to Service History when the phrase translates to an empty
        ' string.
        res_s30 = Globals.Translate.TranslatePhrase(Nothing, "sRep_Service History")
        If Len(res_s30) = 0 Then
            res_s30 = "Service History"
        End If


        m_CrystalViewer.ReportSource = m_rpt
        m_CrystalViewer.Zoom(1)
        m_CrystalViewer.Visible = True
        m_CrystalViewer.ShowFirstPage()
        Dim intCounter As Int32 = 0
        Dim tabCounter As Integer = 0
        ' Every viewer child control before the first PageView is hidden. Inside that PageView,
        ' the first child TabControl that has pages gets its first tab renamed, and then the loop
        ' ends. Controls after the PageView are left unchanged.
        For intCounter = 0 To m_CrystalViewer.Controls.Count - 1
            If TypeOf (m_CrystalViewer.Controls(intCounter)) Is CrystalDecisions.Windows.Forms.PageView Then
                While tabCounter < m_CrystalViewer.Controls(intCounter).Controls.Count
                    '#####  TAB CONTROL TEXT Title OF REPORT TAB         ********** TAB CONTROL
                    If (CType(m_CrystalViewer.Controls(intCounter).Controls(tabCounter), TabControl).TabPages.Count > 0) Then
                        CType(m_CrystalViewer.Controls(intCounter).Controls(tabCounter), TabControl).TabPages(0).Text = res_s30
                        Exit For
                    End If

                    tabCounter = tabCounter + 1
                End While
                ' Ends the search even when no tab page was found, so only the first PageView is
                ' ever examined.
                Exit For
            Else
                m_CrystalViewer.Controls(intCounter).Visible = False
            End If
        Next intCounter
        Cursor.Current = Cursors.Arrow
    End Sub

    Private Sub PictureBox1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.MouseEnter
        ' Hovering swaps in the B variant of the refresh image, and leaving restores the G
        ' variant.
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub PictureBox1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.MouseLeave
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    Private Sub PictureBox2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.MouseEnter
        ' Same hover swap as the refresh button, using the print images.
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub PictureBox2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.MouseLeave
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Clicking Refresh is the only action that loads data and builds the report.
        RefreshReport()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
    End Sub

End Class
