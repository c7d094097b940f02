' Builds a reservation activity report from two date boxes, an operator, a field and a search
' value, and shows it in a Crystal Reports viewer. Load fills the combos and date defaults. One
' shared calendar fills either date box, and SetFromToDate keeps the pair ordered. A refresh click
' clears the viewer's source and calls RefreshReports, which queries a DataTable, binds it with
' six report parameters and retitles the viewer tab. m_dt and m_rpt persist between refreshes;
' closing the form releases the report. Option Compare Text makes every "=" string comparison here
' case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business.Utility

Public Class frmSupActRep
    ''' <summary>
    ''' Rows from the last query; cleared before the next query replaces it.
    ''' </summary>
    Private m_dt             As DataTable
    ''' <summary>
    ''' Report bound to the viewer; closed before a rebuild when m_dt had rows, and closed and
    ''' disposed on form closing.
    ''' </summary>
    Private m_rpt            As CrystalDecisions.CrystalReports.Engine.ReportDocument
    ''' <summary>
    ''' Data source for cboOper; index 0 is the "ALL" entry whose ID is -1.
    ''' </summary>
    Private arrOper          As New ArrayList
    ''' <summary>
    ''' The "ALL" text is both shown in the controls and compared against them; the supervisor text
    ''' becomes the ReportLocation parameter and the log text becomes the viewer tab caption.
    ''' </summary>
    Public m_sMsg_10_UC_SUPERVISOR As String = "SUPERVISOR", _
           m_sMsg_3_UC_ALL As String = "ALL", _
           m_sMsg_28_Reservation_Modification_Log As String = "Reservation Modification Log"

    ''' <summary>
    ''' Rebuilds only when the viewer has no report source; a nonzero iNewSource clears the source
    ''' first to force a rebuild. It exits without a message if either box is not a date, and shows
    ''' lblWarning instead of a report when the query returns no rows.
    ''' </summary>
    Public Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)
        If iNewSource <> 0 Then
            m_CrystalViewer.ReportSource = Nothing
        End If
        ' With a source already bound, the call only resets the cursor, so callers clear
        ' ReportSource to get fresh data.
        If m_CrystalViewer.ReportSource Is Nothing Then
            If Not IsDate(txtResArrival1.Text) OrElse Not IsDate(txtResArrival2.Text) Then Exit Sub
            m_CrystalViewer.Visible = False
            Cursor.Current = Cursors.WaitCursor
            ' Empties the previous table and closes the previous report before the query replaces
            ' m_dt.
            If Not m_dt Is Nothing Then
                If m_dt.Rows.Count > 0 Then
                    m_dt.Clear()
                    m_rpt.Close()
                End If
            End If
            ' Both date boxes were checked above to hold text CDate can parse. The filters are
            ' compared against m_sMsg_3_UC_ALL but the literal "ALL" is
            ' sent, so the query sees "ALL" whatever that field holds. The field name is cut to 30
            ' characters; the search value is upper-cased but not cut, e.g. " smith " becomes
            ' "SMITH". The operator entry for all staff sends -1.
            m_dt = Business.Reports.ReservationActivityReport(CInt(cboOper.SelectedValue), CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), _
                                                     Strings.Left(Trim(CStr(IIf(cboField.Text.Trim.ToUpper = m_sMsg_3_UC_ALL.Trim.ToUpper, "ALL", cboField.Text))), 30), _
                                                     UCase(Trim(CStr(IIf(txtSearchValue.Text.Trim.ToUpper = m_sMsg_3_UC_ALL.Trim.ToUpper, "ALL", txtSearchValue.Text)))))
            ' An empty result leaves the viewer hidden and the warning label on top.
            If m_dt.Rows.Count <= 0 Then
                lblWarning.BringToFront()
                lblWarning.Visible = True
                Exit Sub
            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()

                m_rpt = Nothing
                m_CrystalViewer.ReportSource = Nothing

                Dim dtArrival As New DataTable("NightAuditAcctTotal")
                m_rpt = Business.ReportFactory.Get("SupResActRep", False, False)

                ' Six parameter fields, each with one discrete value; the names must match the
                ' report's parameters, and they are handed to the viewer through
                ' ParameterFieldInfo, not set on the report.
                Dim crParam As CrystalDecisions.Shared.ParameterFields = New CrystalDecisions.Shared.ParameterFields
                Dim crHotelName As CrystalDecisions.Shared.ParameterField = New CrystalDecisions.Shared.ParameterField
                Dim crStartDate As CrystalDecisions.Shared.ParameterField = New CrystalDecisions.Shared.ParameterField
                Dim crEndDate As CrystalDecisions.Shared.ParameterField = New CrystalDecisions.Shared.ParameterField
                Dim crClerk As CrystalDecisions.Shared.ParameterField = New CrystalDecisions.Shared.ParameterField
                Dim crReportLocation As CrystalDecisions.Shared.ParameterField = New CrystalDecisions.Shared.ParameterField
                Dim crDateFormat As CrystalDecisions.Shared.ParameterField = New CrystalDecisions.Shared.ParameterField
                Dim pvHotelName As CrystalDecisions.Shared.ParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
                Dim pvStartDate As CrystalDecisions.Shared.ParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
                Dim pvEndDate As CrystalDecisions.Shared.ParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
                Dim pvClerk As CrystalDecisions.Shared.ParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
                Dim pvReportLocation As CrystalDecisions.Shared.ParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
                Dim pvDateFormat As CrystalDecisions.Shared.ParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
                crHotelName.ParameterFieldName = "HotelName"
                crStartDate.ParameterFieldName = "StartDate"
                crEndDate.ParameterFieldName = "EndDate"
                crClerk.ParameterFieldName = "Clerk"
                crReportLocation.ParameterFieldName = "ReportLocation"
                crDateFormat.ParameterFieldName = "DateFormat"
                ' The hotel name and the current time from VM_Date._Now are joined by one space
                ' into a single value. The two dates are sent as the box text that passed IsDate.
                pvHotelName.Value = GetHotelName() & " " & Business.Globals.VM_Date._Now()
                pvStartDate.Value = txtResArrival1.Text
                pvEndDate.Value = txtResArrival2.Text
                pvClerk.Value = Business.Globals.VM_EmpLogIn.EmpLogIn
                pvReportLocation.Value = m_sMsg_10_UC_SUPERVISOR
                pvDateFormat.Value = Business.Globals.VM_Date.VM_DateInfo.dtShortFormat

                crHotelName.CurrentValues.Add(pvHotelName)
                crStartDate.CurrentValues.Add(pvStartDate)
                crEndDate.CurrentValues.Add(pvEndDate)
                crClerk.CurrentValues.Add(pvClerk)
                crReportLocation.CurrentValues.Add(pvReportLocation)
                crDateFormat.CurrentValues.Add(pvDateFormat)

                crParam.Add(crHotelName)
                crParam.Add(crStartDate)
                crParam.Add(crEndDate)
                crParam.Add(crClerk)
                crParam.Add(crReportLocation)
                crParam.Add(crDateFormat)

                ' The data source and parameter info are both set before the report is assigned to
                ' the viewer.
                m_rpt.SetDataSource(m_dt)
                m_CrystalViewer.ParameterFieldInfo = crParam
                m_CrystalViewer.ReportSource = m_rpt
                m_CrystalViewer.Zoom(1)
                m_CrystalViewer.Visible = True
                m_CrystalViewer.ShowFirstPage()

                ' Children before the first PageView are hidden. Inside that PageView, each child
                ' is cast to TabControl, and the first one with tabs gets its first tab renamed;
                ' GoTo leaves both loops. If no child has tabs, Exit For stops the walk, so
                ' controls after the PageView stay visible.
                Dim j, k As Integer
                For j = 0 To m_CrystalViewer.Controls.Count - 1
                    If TypeOf m_CrystalViewer.Controls.Item(j) Is CrystalDecisions.Windows.Forms.PageView Then
                        For k = 0 To m_CrystalViewer.Controls.Item(j).Controls.Count - 1
                            If CType(m_CrystalViewer.Controls.Item(j).Controls.Item(k), TabControl).TabPages.Count > 0 Then
                                CType(m_CrystalViewer.Controls.Item(j).Controls.Item(k), TabControl).TabPages(0).Text = m_sMsg_28_Reservation_Modification_Log
                                GoTo NextPhase
                            End If
                        Next k
                        Exit For
                    Else
                        m_CrystalViewer.Controls.Item(j).Visible = False
                    End If
                Next j
NextPhase:

            End If
        End If
        ' Also reached when the viewer already had a source and nothing was rebuilt.
        Cursor.Current = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Both dates default to the accounting timestamp, and the search value starts as "ALL".
    ''' </summary>
    Private Sub frmSupActRep_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Business.Globals.Translate.TranslateForm(Me)
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
        txtResArrival1.Text = Business.Utility.AccountingTimeStamp.ToShortDateString
        txtResArrival2.Text = txtResArrival1.Text

        arrOper = BuildComboArray("vw_VM_NA_Operators", "ComboDescription", "EmployeeID", "", "", "", "", True)
        ' The "ALL" operator is inserted after the list is built so it sits at index 0, which
        ' SelectedIndex = 0 below picks.
        arrOper.Insert(0, New Business.ComboArray(m_sMsg_3_UC_ALL, -1))
        cboOper.DataSource = arrOper
        cboOper.DisplayMember = "Description"
        cboOper.ValueMember = "ID"
        txtSearchValue.Text = m_sMsg_3_UC_ALL
        'Work around to Disable ComboBox highlight when press Enter/Tab
        AddHandler cboOper.KeyDown, AddressOf Business.Utility.ComboKeyDown
        AddHandler cboField.KeyDown, AddressOf Business.Utility.ComboKeyDown
        ' Setting cboField's index can raise cboField_SelectedValueChanged, which may reset the
        ' search value.
        cboOper.SelectedIndex = 0
        cboField.SelectedIndex = 0

        pbArrivalStart.Size = New System.Drawing.Size(25, 22)
        pbArrivalEnd.Size = New System.Drawing.Size(25, 22)
        pbArrivalStart.Refresh()
        pbArrivalEnd.Refresh()

        ' The extra field option is appended after the existing items, so index 0 is unchanged.
        If Business.Globals.Country.IsItalyLocal Then
            cboField.Items.Add("Document # Cleared")
        End If
    End Sub

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both date buttons share Cal1, and its Top (39 or 78) records which box opened it for
    ''' Cal1_DateChanged. Each click toggles it, and it always opens on the accounting date, not on
    ''' the box's current text.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            Cal1.Top = 39
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.SetDate(Business.Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' If the calendar is open for the start box, this click moves it to Top 78 but also toggles it
    ''' hidden; a second click opens it for the end box.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try
            Cal1.Top = 78
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.SetDate(Business.Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs on DateSelected. Top picks the target box, and any other Top value changes nothing.
    ''' Finally hides the calendar even if an update throws.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case Cal1.Top
                Case 39
                    txtResArrival1.Text = e.Start.ToShortDateString
                    ' Picking a start date enables the end box and its button.
                    txtResArrival2.Enabled = True
                    pbArrivalEnd.Enabled = True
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
    ''' Keeps start no later than end by moving the opposite box to the picked date. For example,
    ''' with start 10th and end 5th, picking start 10th (bFrom True) sets end to 10th. Picking end
    ''' 3rd while start is 5th (bFrom False) sets start to 3rd. A box that cannot be parsed throws,
    ''' and the exception is swallowed, leaving both boxes unchanged.
    ''' </summary>
    Private Sub SetFromToDate(ByVal sDateSelected As String, ByVal bFrom As Boolean)

        Try
            Select Case bFrom
                Case True
                    If CDate(txtResArrival1.Text) > CDate(txtResArrival2.Text) Then _
                       txtResArrival2.Text = sDateSelected
                Case False
                    If CDate(txtResArrival2.Text) < CDate(txtResArrival1.Text) Then _
                       txtResArrival1.Text = sDateSelected
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Hover shows the "_C" image; leaving restores the "_G" image that Load also sets.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Clears the source so RefreshReports rebuilds. An empty search value, or a field of "ALL" in
    ''' any case, sends "ALL" as the search value.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        m_CrystalViewer.ReportSource = Nothing
        If Trim(txtSearchValue.Text) = "" Then txtSearchValue.Text = m_sMsg_3_UC_ALL
        If Trim(cboField.Text) = m_sMsg_3_UC_ALL Then txtSearchValue.Text = m_sMsg_3_UC_ALL
        RefreshReports()
    End Sub

    ''' <summary>
    ''' Resets the cursor each time the form is activated.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' The viewer is detached first so it no longer holds the report being closed. In a single-line
    ''' If, both Close and Dispose run only when m_rpt exists.
    ''' </summary>
    Private Sub frmSupAdvForOcc_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        m_CrystalViewer.ReportSource = Nothing
        If m_rpt IsNot Nothing Then m_rpt.Close() : m_rpt.Dispose()
    End Sub

    ''' <summary>
    ''' Raised by code as well as by the user, so selecting the "ALL" field from code also resets
    ''' the search value.
    ''' </summary>
    Private Sub cboField_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboField.SelectedValueChanged
        If Trim(cboField.Text) = m_sMsg_3_UC_ALL Then txtSearchValue.Text = m_sMsg_3_UC_ALL
    End Sub

    ''' <summary>
    ''' Raised only by a user choice: any field picked resets the search value to "ALL", so a value
    ''' must be typed after choosing the field.
    ''' </summary>
    Private Sub cboField_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboField.SelectionChangeCommitted
        txtSearchValue.Text = m_sMsg_3_UC_ALL
    End Sub
End Class
