' Builds a room-status history report for a chosen date range, room status and room, and shows it
' in a Crystal Reports viewer on this form. Loading the form translates it, sets both date boxes
' to the audit date and fills the two combo boxes, each headed by an ALL entry with ID 0. The two
' calendar buttons share one month calendar, which remembers the button that opened it so a picked
' date lands in the matching text box. Refresh checks the dates, fetches a table through
' logic.HSKP_RoomStatusHistoryReport, binds it to a report document and passes header values as
' named parameters through the viewer.
Imports BelroVan.Business
Imports logic = BelroVan.Business.HSKP
Imports VB = BelroVan.Business

Public Class frmHSKP_RepRoomStatusHistory
    Inherits System.Windows.Forms.Form
#Region "Declarations"
    Public m_sMsg_Invalid_Date_Range As String = "Invalid Date Range"
    Public m_sMsg_0x0000458c_ALL As String = "ALL"

    ''' <summary>
    ''' Holds the table from the last successful fetch; it is replaced on each refresh and bound to
    ''' m_rpt as its data source.
    ''' </summary>
    Dim mdtHSKPReports_RoomStatusHistory As New DataTable
    Dim dv As New DataView
    Dim dt As New DataTable
    Dim marrMaid As ArrayList
    Dim marrStatus As ArrayList
    Dim marrRoom As ArrayList
    Dim Go As Boolean
    ''' <summary>
    ''' Report document loaded on each refresh and handed to the viewer as its report source.
    ''' </summary>
    Dim m_rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
#End Region

#Region "Form Methods"
    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent, so the culture for the current language is set before
        ' Load translates the form and formats the audit date.
        Globals.Culture.Init(Globals.Translate.LanguageID)
    End Sub
#End Region

    Private Sub frmHSKP_RepRoomStatusHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        Go = True

        ' Both boxes start on the same audit date, giving a one-day range until the user changes
        ' them.
        txtStartDate.Text = VB.Utility.GetAuditDate().ToShortDateString
        txtEndDate.Text = VB.Utility.GetAuditDate().ToShortDateString

        fillCboRoomStatus()
        fillCboRoom()

    End Sub

#Region "ComboBox Fill Methods"
    Public Sub fillCboRoom()
        marrRoom = VB.Utility.BuildComboArray("Room", "RoomNumber", "RoomID", "", "", "", "", True)
        ' The ALL entry goes in at index 0 with ID 0; RefreshReport relies on this position and
        ' reads any selection at index 0 as 0.
        marrRoom.Insert(0, New ComboArray(m_sMsg_0x0000458c_ALL, 0))
        With cboRoom
            .DataSource = marrRoom
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With

        ' Each call attaches another KeyDown handler, so calling this method twice adds a second
        ' one.
        AddHandler cboRoom.KeyDown, AddressOf VB.Utility.ComboKeyDown
    End Sub

    Private Sub fillCboRoomStatus()
        marrStatus = VB.Utility.BuildComboArray("RoomStatus", "Description", "RoomStatusID", "", "", "", "", True)
        marrStatus.Insert(0, New ComboArray(m_sMsg_0x0000458c_ALL, 0))
        With cboStatus
            .DataSource = marrStatus
            .DisplayMember = "Description"
            .ValueMember = "ID"
            .SelectedIndex = 0
        End With
        AddHandler cboStatus.KeyDown, AddressOf VB.Utility.ComboKeyDown
    End Sub
#End Region


#Region "Updated Calendar"
    ''' <summary>
    ''' Set by either calendar button and read by Cal_DateSelected to decide which text box receives
    ''' the picked date.
    ''' </summary>
    Dim _lastSelectedCalendarButton As Object

    Private Sub btnCal1_Click(sender As Object, e As EventArgs) Handles btnCal1.Click
        _lastSelectedCalendarButton = sender

        Using clsCalPosition As New CalendarPositionCalculator(sender, Cal)
            Cal.Top = clsCalPosition.GetTop()
            Cal.Left = clsCalPosition.GetLeft()
        End Using

        ' Toggling means a second click hides the calendar. For example, with it open for the
        ' start date, clicking btnCal2 hides it but still records btnCal2 as the last button.
        Cal.Visible = Not Cal.Visible
        Cal.Enabled = Not Cal.Enabled

        If Cal.Enabled = True Then
            ' A start date that cannot be parsed opens the calendar at the accounting time stamp
            ' instead.
            If IsDate(Trim(txtStartDate.Text)) Then
                Cal.SetDate(CDate(Trim(txtStartDate.Text)))
            Else
                Cal.SetDate(VB.Utility.AccountingTimeStamp())
            End If
            Cal.BringToFront()
        End If
    End Sub

    Private Sub btnCal2_Click(sender As Object, e As EventArgs) Handles btnCal2.Click
        _lastSelectedCalendarButton = sender

        Using clsCalPosition As New CalendarPositionCalculator(sender, Cal)
            Cal.Top = clsCalPosition.GetTop()
            Cal.Left = clsCalPosition.GetLeft()
        End Using

        Cal.Visible = Not Cal.Visible
        Cal.Enabled = Not Cal.Enabled

        If Cal.Enabled = True Then
            ' Same fallback as btnCal1_Click, but seeded from the end date box.
            If IsDate(Trim(txtEndDate.Text)) Then
                Cal.SetDate(CDate(Trim(txtEndDate.Text)))
            Else
                Cal.SetDate(VB.Utility.AccountingTimeStamp())
            End If
            Cal.BringToFront()
        End If

    End Sub

    Private Sub Cal_DateSelected(sender As Object, e As DateRangeEventArgs) Handles Cal.DateSelected
        Dim dtStart As Date = e.Start
        Dim dtEnd As Date = e.End

        ' Select Case True runs the first case whose condition is true. Only e.Start is used, so
        ' one click gives one date even if the calendar allows a range.
        Select Case True
            Case _lastSelectedCalendarButton.Equals(btnCal1)
                txtStartDate.Text = e.Start.ToShortDateString
            Case _lastSelectedCalendarButton.Equals(btnCal2)
                txtEndDate.Text = e.Start.ToShortDateString
        End Select

        ' Hides and disables the calendar together so the next button click, which toggles both,
        ' opens it again.
        Cal.Visible = False
        Cal.Enabled = False
    End Sub
#End Region

    Private Sub RefreshReport()
        'SetCursor Hourglass.
        Cursor.Current = Cursors.WaitCursor
        Dim iStatusID As Integer
        Dim iRoomID As Integer

        ' Index 0 is the ALL entry, so it and no selection (-1) both give 0. Picking the third
        ' room, index 2, passes that room's RoomID from SelectedValue.
        If cboStatus.SelectedIndex > 0 Then iStatusID = CInt(cboStatus.SelectedValue) Else iStatusID = 0
        If cboRoom.SelectedIndex > 0 Then iRoomID = CInt(cboRoom.SelectedValue) Else iRoomID = 0

        ' Both texts must parse as dates. The text is then converted by VM_Date.ToSql for the
        ' query, while the raw text is what the report shows as StartDate and EndDate.
        If IsDate(txtStartDate.Text) And IsDate(txtEndDate.Text) Then
            mdtHSKPReports_RoomStatusHistory = logic.HSKP_RoomStatusHistoryReport(Globals.VM_Date.ToSql(CDate(txtStartDate.Text)), Globals.VM_Date.ToSql(CDate(txtEndDate.Text)), iStatusID, iRoomID)
        Else
            MsgBox("Invalid Date Range")
            Exit Sub
        End If

        ' The parameter names set below must match those defined in this report, since Crystal
        ' matches parameter fields by name.
        m_rpt = ReportFactory.Get("HSKPRoomStatusHistoryReport", False, False)

        Dim pffHotelName As New CrystalDecisions.Shared.ParameterFields
        Dim thfHotelName As CrystalDecisions.Shared.ParameterField
        Dim thfStartDate As CrystalDecisions.Shared.ParameterField
        Dim thfEndDate As CrystalDecisions.Shared.ParameterField
        Dim thfClerk As CrystalDecisions.Shared.ParameterField
        Dim thfReportLocation As CrystalDecisions.Shared.ParameterField
        Dim thfDateFormat As CrystalDecisions.Shared.ParameterField
        Dim thvHotelName As CrystalDecisions.Shared.ParameterDiscreteValue
        Dim thvStartDate As CrystalDecisions.Shared.ParameterDiscreteValue
        Dim thvEndDate As CrystalDecisions.Shared.ParameterDiscreteValue
        Dim thvClerk As CrystalDecisions.Shared.ParameterDiscreteValue
        Dim thvReportLocation As CrystalDecisions.Shared.ParameterDiscreteValue
        Dim thvDateFormat As CrystalDecisions.Shared.ParameterDiscreteValue

        thfHotelName = New CrystalDecisions.Shared.ParameterField
        thfStartDate = New CrystalDecisions.Shared.ParameterField
        thfEndDate = New CrystalDecisions.Shared.ParameterField
        thfClerk = New CrystalDecisions.Shared.ParameterField
        thfReportLocation = New CrystalDecisions.Shared.ParameterField
        thfDateFormat = New CrystalDecisions.Shared.ParameterField

        thfHotelName.ParameterFieldName = "HotelName"
        thfStartDate.ParameterFieldName = "StartDate"
        thfEndDate.ParameterFieldName = "EndDate"
        thfClerk.ParameterFieldName = "Clerk"
        thfReportLocation.ParameterFieldName = "ReportLocation"
        thfDateFormat.ParameterFieldName = "DateFormat"

        thvHotelName = New CrystalDecisions.Shared.ParameterDiscreteValue
        thvStartDate = New CrystalDecisions.Shared.ParameterDiscreteValue
        thvEndDate = New CrystalDecisions.Shared.ParameterDiscreteValue
        thvClerk = New CrystalDecisions.Shared.ParameterDiscreteValue
        thvReportLocation = New CrystalDecisions.Shared.ParameterDiscreteValue
        thvDateFormat = New CrystalDecisions.Shared.ParameterDiscreteValue

        ' The header shows the hotel name followed by a space and the current time from
        ' VM_Date._Now.
        thvHotelName.Value = Utility.GetHotelName & " " & Globals.VM_Date._Now
        thvStartDate.Value = txtStartDate.Text
        thvEndDate.Value = txtEndDate.Text
        thvClerk.Value = Globals.VM_EmpLogIn.EmpLogIn

        ' The report location comes from a translated phrase and falls back to "HSKP" when the
        ' translation is empty. The tab label further down uses sRep as it stands, even when it is
        ' empty.
        Dim sRep As String = Globals.Translate.TranslatePhrase(Nothing, "sRep_HSKP")
        If Len(sRep) > 0 Then
            thvReportLocation.Value = sRep
        Else
            thvReportLocation.Value = "HSKP"
        End If
        ' Passes the short date format so the report can format its dates the same way as the
        ' application.
        thvDateFormat.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat

        thfHotelName.CurrentValues.Add(thvHotelName)
        thfStartDate.CurrentValues.Add(thvStartDate)
        thfEndDate.CurrentValues.Add(thvEndDate)
        thfClerk.CurrentValues.Add(thvClerk)
        thfReportLocation.CurrentValues.Add(thvReportLocation)
        thfDateFormat.CurrentValues.Add(thvDateFormat)

        pffHotelName.Add(thfHotelName)
        pffHotelName.Add(thfStartDate)
        pffHotelName.Add(thfEndDate)
        pffHotelName.Add(thfClerk)
        pffHotelName.Add(thfReportLocation)
        pffHotelName.Add(thfDateFormat)

        ' The data is bound to the document, while the parameters travel with the viewer through
        ' ParameterFieldInfo rather than being set on m_rpt.
        m_rpt.SetDataSource(mdtHSKPReports_RoomStatusHistory)

        m_CrystalViewer.ParameterFieldInfo = pffHotelName
        m_CrystalViewer.ReportSource = m_rpt

        m_CrystalViewer.Zoom(1)
        m_CrystalViewer.Visible = True

        m_CrystalViewer.ShowFirstPage()

        'Hides the viewer's controls ahead of the page view and labels its tab with the report location
        Dim i As Integer = 0
        Dim j As Integer = 0
        ' Every control that comes before the PageView is hidden. Once the PageView is found, the
        ' outer loop exits, so the PageView and any controls after it stay visible.
        Do Until i >= m_CrystalViewer.Controls.Count
            If TypeOf m_CrystalViewer.Controls(i) Is CrystalDecisions.Windows.Forms.PageView Then
                Do Until j >= m_CrystalViewer.Controls(i).Controls.Count
                    ' Each child of the PageView is cast to TabControl. The first one that has
                    ' pages gets its first tab renamed, and the search stops there.
                    If CType(m_CrystalViewer.Controls(i).Controls(j), TabControl).TabPages.Count > 0 Then
                        CType(m_CrystalViewer.Controls(i).Controls(j), TabControl).TabPages(0).Text = sRep
                        Exit Do
                    End If
                    j += 1
                Loop
                Exit Do
            End If
            m_CrystalViewer.Controls(i).Visible = False
            i += 1
        Loop

        'SetCursor Arrow.
        Cursor.Current = Cursors.Arrow
    End Sub


#Region "Translation"
    ''' <summary>
    ''' The refresh button's image is swapped for the translated _B picture on hover and back to the
    ''' _G picture when the pointer leaves.
    ''' </summary>
    Private Sub PictureBox1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.MouseEnter
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub PictureBox1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.MouseLeave
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Same hover swap as the refresh button, using the print pictures.
    ''' </summary>
    Private Sub PictureBox2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.MouseEnter
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub PictureBox2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.MouseLeave
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub
#End Region

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' The report is built only on demand, never at load, so the viewer stays empty until the
        ' first refresh.
        RefreshReport()
    End Sub

End Class
