' Shows the airport schedule for a range of arrival dates, optionally limited to pick-ups or
' drop-offs, in a Crystal Reports viewer. The two calendar buttons share one month calendar, Cal1,
' and its Top position (39 or 78) records which date box it is filling; SetFromToDate then keeps
' the start date no later than the end date. RefreshReports builds a WHERE clause from the filter
' and dates, loads rows through Reports.GetAirportSchedule, and binds them with six parameters to
' a report from ReportFactory. The form owns the report in m_rpt and closes it on the next refresh
' or when the form closes. Option Compare Text makes the Select Case on the filter text
' case-insensitive.
Option Compare Text

Imports BelroVan.Business

Public Class frmFroRepAirport

    ''' <summary>
    ''' Holds the last fetched schedule. RefreshReports checks its row count to decide whether a
    ''' previous report has to be torn down before fetching again.
    ''' </summary>
    Dim m_dtArrivals As New DataTable
    Dim m_dtGrpArrivals As New DataTable
    Dim arrGroupName As ArrayList

    ''' <summary>
    ''' The report currently shown in the viewer. It is replaced on each rebuild and closed in the
    ''' FormClosing handler.
    ''' </summary>
    Dim m_rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

    Public m_sMsg_Please_enter_valid_Date_R As String = "Please enter valid Date Ranges"
    Public m_sMsg_Invalid_Dates As String = "Invalid Dates"
    ''' <summary>
    ''' Besides the message box texts above, this text becomes the report's Title parameter and the
    ''' caption of the viewer's first tab.
    ''' </summary>
    Public m_sMsg_Airport_Schedule As String = "Airport Schedule"

    Public Sub New()
        InitializeComponent()
        ' Translation runs after InitializeComponent so that the controls it translates already
        ' exist.
        Globals.Translate.TranslateForm(Me)
    End Sub

    Private Sub frmFroRepAirport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The form starts at X 1601 with the result group hidden. RefreshReports moves it to 0,0
        ' once there is a report or a warning to show. Both date boxes default to the accounting
        ' date, so a first refresh covers a single day.
        Me.Location = New System.Drawing.Point(1601, 0)
        GroupBox1.Visible = False
        txtResArrival1.Text = Utility.AccountingTimeStamp().ToShortDateString
        txtResArrival2.Text = Utility.AccountingTimeStamp().ToShortDateString
        cboFilterOpt.SelectedIndex = 0
        AddHandler cboFilterOpt.KeyDown, AddressOf Utility.ComboKeyDown

        pbArrivalStart.Size = New Size(25, 22)
        pbArrivalEnd.Size = New Size(25, 22)
        Me.pbArrivalStart.Refresh()
        Me.pbArrivalEnd.Refresh()
    End Sub

    ''' <summary>
    ''' Restores the arrow cursor after RefreshReports has shown the wait cursor.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Each time the form is entered it goes back to X 1601, and the result group is made visible
    ''' again.
    ''' </summary>
    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        Me.Location = New System.Drawing.Point(1601, 0)
        GroupBox1.Visible = True
    End Sub

    Private Sub frmFroRepAirport_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing

        ' The report is detached from the viewer and released before the form closes.
        m_CrystalViewer.ReportSource = Nothing
        If m_rpt IsNot Nothing Then
            m_rpt.Close()
            m_rpt.Dispose()
            m_rpt = Nothing
        End If
    End Sub

    Private Sub frmFroRepAirport_Deactivate(sender As Object, e As EventArgs) Handles MyBase.Deactivate
    End Sub

#Region " EVENTS "

    ''' <summary>
    ''' Hover effect: swaps between the two translated image variants for the button.
    ''' </summary>
    Private Sub pbPrint_MouseEnter(sender As Object, e As EventArgs) Handles pbPrint.MouseEnter

        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(sender As Object, e As EventArgs) Handles pbPrint.MouseLeave

        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub pbRefresh_MouseEnter(sender As Object, e As EventArgs) Handles pbRefresh.MouseEnter

        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(sender As Object, e As EventArgs) Handles pbRefresh.MouseLeave

        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Clearing ReportSource first is what makes RefreshReports rebuild, because it only does work
    ''' when the viewer has no report.
    ''' </summary>
    Private Sub pbRefresh_Click(sender As Object, e As EventArgs) Handles pbRefresh.Click

        m_CrystalViewer.ReportSource = Nothing
        RefreshReports()
    End Sub

    ''' <summary>
    ''' Cal1 is shared by both date buttons. Top = 39 marks it as the start-date picker, and
    ''' Cal1_DateChanged reads that value. Visibility is toggled, so a second click hides the
    ''' calendar. If the box does not hold a valid date, the calendar opens on the accounting date.
    ''' Errors are swallowed.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            Cal1.Top = 39
            Cal1.Left = 96

            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            If Cal1.Visible Then
                If IsDate(Trim(txtResArrival1.Text)) Then
                    Cal1.SetDate(CDate(Trim(txtResArrival1.Text)))
                Else
                    Cal1.SetDate(Utility.AccountingTimeStamp())
                End If
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Top = 78 marks the calendar as the end-date picker. It opens on the end date if that is
    ''' valid, otherwise on the start date, otherwise on the accounting date.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try

            Cal1.Top = 78
            Cal1.Left = 96

            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                If IsDate(Trim(txtResArrival2.Text)) Then
                    Cal1.SetDate(CDate(Trim(txtResArrival2.Text)))
                ElseIf IsDate(Trim(txtResArrival1.Text)) Then
                    Cal1.SetDate(CDate(Trim(txtResArrival1.Text)))
                Else
                    Cal1.SetDate(Utility.AccountingTimeStamp())
                End If
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Handles DateSelected. Cal1.Top decides which box receives the date. Picking a start date
    ''' also enables the end-date box and its button. The Finally block hides the calendar even if
    ''' an error occurs.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case Cal1.Top
                Case 39
                    txtResArrival1.Text = e.Start.ToShortDateString
                    txtResArrival2.Enabled = True
                    Me.pbArrivalEnd.Enabled = True
                    SetFromToDate(e.Start.ToShortDateString, True)
                Case 78
                    txtResArrival2.Text = e.Start.ToShortDateString
                    SetFromToDate(e.Start.ToShortDateString, False)
            End Select
        Catch ex As Exception

        Finally
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the range ordered by moving the other bound onto the picked date. For example, with
    ''' the end at the 10th, picking the 12th as the start also sets the end to the 12th. bCheck is
    ''' True, so Case bCheck matches a start-date pick. If either box is not a valid date, CDate
    ''' throws and nothing changes.
    ''' </summary>
    Private Sub SetFromToDate(ByVal sDateSelected As String, ByVal bFrom As Boolean)
        Dim bCheck As Boolean = True
        Try
            Select Case bFrom
                Case bCheck                         'The Dates is from
                    If CDate(txtResArrival1.Text) > CDate(txtResArrival2.Text) Then
                        txtResArrival2.Text = sDateSelected
                    End If
                Case Else
                    If CDate(txtResArrival2.Text) < CDate(txtResArrival1.Text) Then
                        txtResArrival1.Text = sDateSelected
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub pbClose_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

#End Region

    ''' <summary>
    ''' Does nothing unless the viewer has no report source. A nonzero iNewSource converts to True
    ''' and forces a rebuild. Both invalid-date checks exit before any data is fetched.
    ''' </summary>
    Public Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)
        Dim sWhere As String = String.Empty

        GroupBox1.Visible = False

        If iNewSource Then
            m_CrystalViewer.ReportSource = Nothing
        End If

        If (m_CrystalViewer.ReportSource) Is Nothing Then

            Cursor.Current = Cursors.WaitCursor
            ' Any filter text other than these three adds no IsPickUp condition.
            Select Case cboFilterOpt.Text
                Case "ALL"
                    sWhere = ""
                Case "DROP OFF ONLY"
                    sWhere = " WHERE IsPickUp = 0"
                Case "PICK UP ONLY"
                    sWhere = " WHERE IsPickUp = 1"
            End Select

            '------------------------------------Check Valid Date
            If Not IsDate(txtResArrival1.Text) Then
                MsgBox(m_sMsg_Please_enter_valid_Date_R, MsgBoxStyle.Information, m_sMsg_Invalid_Dates)
                txtResArrival1.Focus()
                Exit Sub
            End If

            If Not IsDate(txtResArrival2.Text) Then
                MsgBox(m_sMsg_Please_enter_valid_Date_R, MsgBoxStyle.Information, m_sMsg_Invalid_Dates)
                txtResArrival2.Focus()
                Exit Sub
            End If

            ' Adds the date condition to the filter, or starts the clause if there is no filter.
            ' For example, PICK UP ONLY from the 3rd to the 5th gives " WHERE IsPickUp = 1 AND
            ' FlightDate BETWEEN '<3rd>'  AND '<5th>'", with each date formatted by VM_Date.ToSql.
            If Len(sWhere) > 0 Then
                sWhere += " AND "
            Else
                sWhere = " WHERE "
            End If

            Select Case True
                ' Equal dates produce an equality test, and different dates produce a BETWEEN
                ' range.
                Case CDate(txtResArrival1.Text) = CDate(txtResArrival2.Text)
                    sWhere += "FlightDate = '" & Globals.VM_Date.ToSql(CDate(txtResArrival1.Text)) & "'"
                Case CDate(txtResArrival1.Text) <> CDate(txtResArrival2.Text)
                    sWhere += "FlightDate BETWEEN  '" & Globals.VM_Date.ToSql(CDate(txtResArrival1.Text)) & "'  AND '" & Globals.VM_Date.ToSql(CDate(txtResArrival2.Text)) & "'"
            End Select

            '-----------------------------CLEAR
            If m_dtArrivals.Rows.Count > 0 Then
                m_dtArrivals.Clear()
                m_dtGrpArrivals.Clear()
                m_rpt.Close()
                m_rpt = Nothing
                m_CrystalViewer.ReportSource = Nothing
                m_CrystalViewer.ParameterFieldInfo = Nothing
            End If

            m_dtArrivals = Reports.GetAirportSchedule(sWhere)

            '----------------------------
            If m_dtArrivals.Rows.Count <= 0 Then
                Dim loc As New Point
                loc = Me.Location
                If loc.X > 0 Then Me.Location = New System.Drawing.Point(0, 0)
                GroupBox1.Visible = True
                lblWarning.BringToFront()
                lblWarning.Visible = True
                Exit Sub
            End If
            lblWarning.Visible = False
            lblWarning.SendToBack()

            '------------------------

            m_rpt = ReportFactory.Get("FroRepAirport", False, False)
            Dim ps As New CrystalDecisions.Shared.ParameterFields
            Dim pf1 As New CrystalDecisions.Shared.ParameterField
            Dim pf2 As New CrystalDecisions.Shared.ParameterField
            Dim pf3 As New CrystalDecisions.Shared.ParameterField
            Dim pf4 As New CrystalDecisions.Shared.ParameterField
            Dim pf5 As New CrystalDecisions.Shared.ParameterField
            Dim pf6 As New CrystalDecisions.Shared.ParameterField
            Dim pf7 As New CrystalDecisions.Shared.ParameterField
            Dim pf8 As New CrystalDecisions.Shared.ParameterField
            Dim pf9 As New CrystalDecisions.Shared.ParameterField
            Dim pf10 As New CrystalDecisions.Shared.ParameterField
            Dim pf11 As New CrystalDecisions.Shared.ParameterField
            Dim pv1 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pv2 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pv3 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pv4 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pv5 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pv6 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pv7 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pv8 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pv9 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pv10 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pv11 As New CrystalDecisions.Shared.ParameterDiscreteValue


            pf1.ParameterFieldName = "HotelName"
            pf2.ParameterFieldName = "StartDate"
            pf3.ParameterFieldName = "EndDate"
            pf4.ParameterFieldName = "Clerk"
            pf5.ParameterFieldName = "ReportLocation"
            pf6.ParameterFieldName = "Title"


            ' The HotelName value is the hotel name joined directly to the current date from
            ' VM_Date.
            pv1.Value = Utility.GetHotelName & Globals.VM_Date._Now()
            pv2.Value = txtResArrival1.Text
            pv3.Value = txtResArrival2.Text
            pv4.Value = Globals.VM_EmpLogIn.EmpLogIn
            pv5.Value = m_sMsg_Airport_Schedule
            pv6.Value = Globals.Translate.Translate_sStr("FRONT DESK", False)

            pf1.CurrentValues.Add(pv1)
            pf2.CurrentValues.Add(pv2)
            pf3.CurrentValues.Add(pv3)
            pf4.CurrentValues.Add(pv4)
            ' The values are crossed: ReportLocation receives the translated "FRONT DESK", and
            ' Title (pf6) receives the airport schedule text.
            pf5.CurrentValues.Add(pv6)
            pf6.CurrentValues.Add(pv5)

            ps.Add(pf1)
            ps.Add(pf2)
            ps.Add(pf3)
            ps.Add(pf4)
            ps.Add(pf5)
            ps.Add(pf6)

            ' The data table is set on the report before the report is given to the viewer along
            ' with the parameter collection.
            m_rpt.SetDataSource(m_dtArrivals)
            m_CrystalViewer.ParameterFieldInfo = ps
            m_CrystalViewer.ReportSource = m_rpt
            m_CrystalViewer.Zoom(1)
            m_CrystalViewer.ShowFirstPage()
            m_CrystalViewer.Visible = True

            Dim loc1 As New Point
            loc1 = Me.Location
            If loc1.X > 0 Then Me.Location = New System.Drawing.Point(0, 0)
            GroupBox1.Visible = True

            ' Walks the viewer's child controls in order and hides each one until the first
            ' PageView is found. Inside the PageView, the first child that has tab pages gets its
            ' first tab renamed to the report title, and the walk stops there. Controls after the
            ' PageView are left unchanged. Each PageView child is cast to TabControl.
            Dim ctrCrw As Integer = 0
            Dim ctrPgv As Integer = 0
            Do While ctrCrw < m_CrystalViewer.Controls.Count
                If TypeOf m_CrystalViewer.Controls.Item(ctrCrw) Is CrystalDecisions.Windows.Forms.PageView Then
                    Do While ctrPgv < m_CrystalViewer.Controls(ctrCrw).Controls.Count
                        If CType(m_CrystalViewer.Controls(ctrCrw).Controls(ctrPgv), System.Windows.Forms.TabControl).TabPages.Count > 0 Then
                            CType(m_CrystalViewer.Controls(ctrCrw).Controls(ctrPgv), System.Windows.Forms.TabControl).TabPages(0).Text = m_sMsg_Airport_Schedule
                            Exit Do
                        End If
                        ctrPgv += 1
                    Loop
                    Exit Do
                Else
                    m_CrystalViewer.Controls.Item(ctrCrw).Visible = False
                End If
                ctrCrw += 1
            Loop

        End If
        ' Resets the cursor on paths that reach the end of the method, including the path where
        ' the viewer already had a report.
        Cursor.Current = Cursors.Arrow

    End Sub

End Class
