' A report form lets the user pick a date range, an alert type and a room, then fetches
' housekeeping alert rows and shows them in a Crystal Reports viewer. Load translates the form,
' seeds both date boxes with the audit date and fills the two combos. The two calendar buttons
' share one calendar control and record which button opened it, so the picked date is written back
' to the matching text box. The Refresh button validates the dates, asks HSKP.HSKP_AlertReport for
' a DataTable, binds it to a report from ReportFactory with five named parameters, and relabels
' the viewer's first tab.
Imports BelroVan.Business

Public Class frmHSKP_RepAlert

    '----------------------------------------------------------------
    'NAME: Housekeeping_Assignments.frmHSKP_RepAlert
    'PURPOSE: Provide Report Options
    '----------------------------------------------------------------
    '----------------------------------------------------------------
    ' Define Local Variables                                      IN
    '----------------------------------------------------------------

    'alert translated phrases
    Public m_sMsg_0x0000458c_ALL As String = "ALL"
    ''' <summary>
    ''' These public phrase fields are read when the type combo is filled, when the room list gets
    ''' its first entry and when the date check fails.
    ''' </summary>
    Public m_sMsg_0x99f4b851_Room_Move As String = "Room Move"
    Public m_sMsg_0xa03df361_Early_Check_Out As String = "Early Check Out"
    Public m_sMsg_0x20fb18ca_Invalid_Date_Range As String = "Invalid Date Range"

    ' Other items

    Private mdtHSKPReports_Alert As New DataTable
    Private dv As New DataView
    Private dt As New DataTable
    Private marrMaid As ArrayList
    Private marrType As ArrayList
    Private marrRoom As ArrayList
    Private Go As Boolean
    ''' <summary>
    ''' Replaced by a fresh document from ReportFactory on each refresh and then set as the viewer's
    ''' report source.
    ''' </summary>
    Private m_rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

    '----------------------------------------------------------------
    'NAME: frmHSKP_RepAlert
    'PURPOSE: This routine is called when this class is created.
    '----------------------------------------------------------------
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Globals.Culture.Init(Globals.Translate.LanguageID)

    End Sub

    '----------------------------------------------------------------
    'NAME:  Screen_Load
    'PURPOSE: Translate the form.  Set default dates and fill the combos.
    '----------------------------------------------------------------
    Private Sub frmHSKP_RepAlert_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        Go = True
        ' Both boxes start on the same audit date, so an immediate refresh reports that single
        ' day.
        txtStartDate.Text = Utility.GetAuditDate.ToShortDateString
        txtEndDate.Text = Utility.GetAuditDate.ToShortDateString
        fillCboType()
        fillCboRoom()
    End Sub

    ''' <summary>
    ''' Index 0 of the room list must be the ALL entry with ID 0, because RefreshReport treats any
    ''' selected index above 0 as a real room.
    ''' </summary>
    Public Sub fillCboRoom()

        'Fill cboRoom
        marrRoom = Utility.BuildComboArray("Room", "RoomNumber", "RoomID", , , , , True)
        marrRoom.Insert(0, New ComboArray(m_sMsg_0x0000458c_ALL, 0))
        With cboRoom
            .DataSource = marrRoom
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With

        AddHandler cboRoom.KeyDown, AddressOf Utility.ComboKeyDown


    End Sub

    ''' <summary>
    ''' Item order matters: RefreshReport casts the selected index straight into
    ''' cboTypeState.options, so position 1 (Room Move) becomes enum value 1 and position 2 (Early
    ''' Check Out) becomes value 2.
    ''' </summary>
    Private Sub fillCboType()

        cboType.Items.Add(m_sMsg_0x0000458c_ALL)
        cboType.Items.Add(m_sMsg_0x99f4b851_Room_Move)
        cboType.Items.Add(m_sMsg_0xa03df361_Early_Check_Out)
        cboType.SelectedIndex = 0


        AddHandler cboType.KeyDown, AddressOf Utility.ComboKeyDown

    End Sub

    ''' <summary>
    ''' Set by whichever calendar button was clicked last and read by Cal_DateSelected to choose the
    ''' target text box.
    ''' </summary>
    Private _lastSelectedCalendarButton As Object
    Private Sub btnCal1_Click(sender As Object, e As EventArgs) Handles btnCal1.Click
        _lastSelectedCalendarButton = sender
        ' The calculator places the shared calendar next to the clicked button, and Using disposes
        ' it once both coordinates are read.
        Using calPosCalc = New CalendarPositionCalculator(CType(sender, Control), Cal)
            Cal.Left = calPosCalc.GetLeft
            Cal.Top = calPosCalc.GetTop
        End Using
        ' Visible and Enabled flip together, so a second click on either button closes the
        ' calendar. That button still becomes the recorded sender.
        Cal.Visible = Not Cal.Visible
        Cal.Enabled = Not Cal.Enabled
        If Cal.Enabled Then
            ' The calendar opens on the typed start date if it parses; otherwise it opens on the
            ' accounting timestamp.
            If IsDate(Trim(txtStartDate.Text)) Then
                Cal.SetDate(CDate(Trim(txtStartDate.Text)))
            Else
                Cal.SetDate(Utility.AccountingTimeStamp)
            End If
            Cal.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors btnCal1_Click for the end date box.
    ''' </summary>
    Private Sub btnCal2_Click(sender As Object, e As EventArgs) Handles btnCal2.Click
        _lastSelectedCalendarButton = sender
        Using calPosCalc = New CalendarPositionCalculator(CType(sender, Control), Cal)
            Cal.Left = calPosCalc.GetLeft
            Cal.Top = calPosCalc.GetTop
        End Using
        Cal.Visible = Not Cal.Visible
        Cal.Enabled = Not Cal.Enabled
        If Cal.Enabled Then
            If IsDate(Trim(txtEndDate.Text)) Then
                Cal.SetDate(CDate(Trim(txtEndDate.Text)))
            Else
                Cal.SetDate(Utility.AccountingTimeStamp)
            End If
            Cal.BringToFront()
        End If
    End Sub

    Private Sub Cal_DateSelected(sender As Object, e As DateRangeEventArgs) Handles Cal.DateSelected
        Dim salesDate = e.Start
        Dim accountingDate = e.End

        ' Compares the recorded sender with each button, and the first match decides which box
        ' receives the selected day.
        Select Case True
            Case _lastSelectedCalendarButton.Equals(btnCal1)
                txtStartDate.Text = e.Start.ToShortDateString
            Case _lastSelectedCalendarButton.Equals(btnCal2)
                txtEndDate.Text = e.Start.ToShortDateString
        End Select

        ' Hiding and disabling here lets the next button click toggle the calendar back on.
        Cal.Visible = False
        Cal.Enabled = False
    End Sub

    Private Sub RefreshReport()
        Cursor.Current = Cursors.WaitCursor
        Dim sTypes As String
        ' Index 0 maps to options.ALL. For other indexes the enum name is used, so picking Early
        ' Check Out (index 2) sends the name of options value 2.
        If cboType.SelectedIndex <> 0 Then
            sTypes = cboTypeState.ToString(CType(cboType.SelectedIndex, cboTypeState.options))
        Else
            sTypes = cboTypeState.ToString(cboTypeState.options.ALL)
        End If

        Dim sRoom As String
        ' The ALL row sends the literal "ALL" rather than its translated display text. Any other
        ' row sends the room number as shown.
        If cboRoom.SelectedIndex > 0 Then
            sRoom = cboRoom.Text
        Else
            sRoom = "ALL"
        End If

        ' Only whether each text parses as a date is checked. The two dates are not compared here
        ' and are passed on as text.
        If IsDate(txtStartDate.Text) And IsDate(txtEndDate.Text) Then

            mdtHSKPReports_Alert = HSKP.HSKP_AlertReport(txtStartDate.Text, txtEndDate.Text, sTypes, sRoom)
        Else
            ' Returning here skips the report rebuild, so the viewer keeps whatever it last
            ' showed.
            MsgBox(m_sMsg_0x20fb18ca_Invalid_Date_Range)
            Return 'invalid date range
        End If


        m_rpt = ReportFactory.Get("HSKPAlertReport", False, False)

        Dim cvalues As New CrystalDecisions.Shared.ParameterFields
        Dim pfHotelName As New CrystalDecisions.Shared.ParameterField, pfStartDate As New CrystalDecisions.Shared.ParameterField, pfEndDate As New CrystalDecisions.Shared.ParameterField, pfEmp As New CrystalDecisions.Shared.ParameterField, pfLoc As New CrystalDecisions.Shared.ParameterField
        Dim pdvHotelName As New CrystalDecisions.Shared.ParameterDiscreteValue, pdvStartDate As New CrystalDecisions.Shared.ParameterDiscreteValue, pdvEndDate As New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim pdvEmp As New CrystalDecisions.Shared.ParameterDiscreteValue, pdvLoc As New CrystalDecisions.Shared.ParameterDiscreteValue

        ' Crystal matches parameters by name, so these strings must equal the parameter names
        ' defined in the HSKPAlertReport layout.
        pfHotelName.ParameterFieldName = "HotelName"
        pfStartDate.ParameterFieldName = "StartDate"
        pfEndDate.ParameterFieldName = "EndDate"
        pfEmp.ParameterFieldName = "Clerk"
        pfLoc.ParameterFieldName = "ReportLocation"

        ' You can add another parameter here just make sure that you change the names.
        pdvHotelName.Value = (Utility.GetHotelName() & " " & Globals.VM_Date._Now)
        pdvStartDate.Value = txtStartDate.Text
        pdvEndDate.Value = txtEndDate.Text
        ' The clerk parameter is the login of the current employee.
        pdvEmp.Value = Globals.VM_EmpLogIn.EmpLogIn
        Dim s As String = Globals.Translate.TranslatePhrase(Nothing, "sRep_HSKP")

        ' If the location phrase has no translation, the report shows the fixed text "HSKP".
        If Len(s) > 0 Then
            pdvLoc.Value = s
        Else
            pdvLoc.Value = "HSKP"
        End If


        ' Each parameter field carries exactly one discrete value before being added to the
        ' collection the viewer receives.
        pfHotelName.CurrentValues.Add(pdvHotelName)
        pfStartDate.CurrentValues.Add(pdvStartDate)
        pfEndDate.CurrentValues.Add(pdvEndDate)
        pfEmp.CurrentValues.Add(pdvEmp)

        pfLoc.CurrentValues.Add(pdvLoc)


        cvalues.Add(pfHotelName)
        cvalues.Add(pfStartDate)
        cvalues.Add(pfEndDate)
        cvalues.Add(pfEmp)
        cvalues.Add(pfLoc)


        '******End Parameters


        m_rpt.SetDataSource(mdtHSKPReports_Alert)
        ' The parameters go to the viewer, not to the report document; the data table was bound to
        ' the document just above.
        m_CrystalViewer.ParameterFieldInfo = cvalues

        ' The variable s is reused for the translated caption of the viewer's first tab, with
        ' "Service History" as the fallback.
        s = Globals.Translate.TranslatePhrase(Nothing, "sRep_Service History")

        If Len(s) = 0 Then
            s = "Service History"
        End If

        m_CrystalViewer.ReportSource = m_rpt
        m_CrystalViewer.Zoom(1)
        m_CrystalViewer.Visible = True
        m_CrystalViewer.ShowFirstPage()

        ' The loop walks the viewer's child controls in order. It hides each one that comes before
        ' the first PageView, then searches that PageView for the first TabControl with pages,
        ' renames its first tab to s and stops. Controls after the PageView stay untouched.
        Dim xPart1 As Integer = 0
        Dim tabCCount As Integer = 0
        While xPart1 < m_CrystalViewer.Controls.Count
            If TypeOf (m_CrystalViewer.Controls.Item(xPart1)) Is CrystalDecisions.Windows.Forms.PageView Then
                While tabCCount < m_CrystalViewer.Controls.Item(xPart1).Controls.Count
                    If DirectCast(DirectCast(m_CrystalViewer.Controls.Item(xPart1), CrystalDecisions.Windows.Forms.PageView).Controls.Item(tabCCount), TabControl).TabPages.Count > 0 Then
                        DirectCast(DirectCast(m_CrystalViewer.Controls.Item(xPart1), CrystalDecisions.Windows.Forms.PageView).Controls.Item(tabCCount), TabControl).TabPages(0).Text = s
                        Exit While
                    End If
                    tabCCount += 1
                End While
                Exit While
            Else
                m_CrystalViewer.Controls.Item(xPart1).Visible = False
            End If
            xPart1 += 1
        End While

        ' Puts the cursor back after a successful refresh; the invalid-date path returns before
        ' this line.
        Cursor.Current = Cursors.Arrow


    End Sub

    ''' <summary>
    ''' Hover swaps in the _B image from the translated image set, and leaving restores the _G
    ''' image. The print button handlers do the same.
    ''' </summary>
    Private Sub PictureBox1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.MouseEnter
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub PictureBox1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.MouseLeave
        btnRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    Private Sub PictureBox2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.MouseEnter
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub PictureBox2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.MouseLeave
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub


    ''' <summary>
    ''' In this form, the Refresh button is the only place that triggers RefreshReport.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        RefreshReport()
    End Sub
End Class
