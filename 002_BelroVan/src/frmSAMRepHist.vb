' Shows a group history report for a chosen date range in a Crystal Reports viewer, optionally
' filtered to one group. On load the form either fills in a default two-week range and waits for
' the user, or fills the group list and runs the report straight away. Picking dates from the
' shared calendar, or editing the date boxes, reloads the group list for the new range. The
' refresh button and the load path both call RefreshReports, which checks the dates, fetches rows,
' builds the report parameters and binds the viewer. The state shared between these steps is the
' fetched table, the report document and the preselected group id.
Option Compare Text

Public Class frmSAMRepHist

#Region "Constants"
    ''' <summary>
    ''' Group id used to preselect and filter; it is only read in the Load handler and
    ''' LoadGroupcombo, so it must be set before the form is shown to take effect.
    ''' </summary>
    Property GroID() As Integer
        Get
            Return iGroId
        End Get
        Set(ByVal Value As Integer)
            iGroId = Value
        End Set
    End Property

    ''' <summary>
    ''' Public user-facing texts; the group history text is used as the report title parameter, the
    ''' viewer tab caption and the group box caption.
    ''' </summary>
    Public m_sMsg_Group_History As String = "Group History"
    Public m_sMsg_Please_select_date_prior_to_today As String = "Please select a date prior to today!"
    Public m_sMsg_Invalid_Date_format As String = "Invalid Date format!"
    Public m_sMsg_Invalid_Date_Range As String = "Invalid Date Range!"
    Public m_sMsg_ALL As String = "ALL"

#End Region

#Region "Form Variables"
    ''' <summary>
    ''' Rows from the last fetch; RefreshReports checks its row count to decide whether an earlier
    ''' report must be closed first.
    ''' </summary>
    Private m_dtStats As New DataTable("Reservations")
    Private m_dtSummary As New DataTable("Summary")

    Private arrOper As ArrayList

    ''' <summary>
    ''' Assigned only after a fetch that returned rows, so a non-empty m_dtStats means this document
    ''' is open and can be closed.
    ''' </summary>
    Private m_rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

    Dim iGroId As Integer
    Dim marrGroups As ArrayList
#End Region

#Region "Form Create & Close"

    ''' <summary>
    ''' Rebuilds the report only when the viewer has no report source; a non-zero iNewSource clears
    ''' it here, and other callers clear it before calling. sGroID is a group id as text, turned
    ''' into a GroupID filter.
    ''' </summary>
    Public Sub RefreshReports(Optional ByVal iNewSource As Integer = 0, Optional ByVal sGroID As String = "")
        Dim sWhReservation As String
        Dim bMore As Boolean = False

        If iNewSource <> 0 Then
            m_CrystalViewer.ReportSource = Nothing
        End If
        ' Validating the form raises the Validated handlers of the date boxes, so the group list
        ' is reloaded before the dates are read.
        Me.Validate()

        If IsDate(txtResArrival1.Text) = False OrElse IsDate(txtResArrival2.Text) = False Then
            MsgBox(m_sMsg_Invalid_Date_format)
            Exit Sub
        End If

        ' A span of more than 13 days selects the longer-range query and sets the MoreThan2Wk
        ' parameter. For example, 1st to 14th is 13 days (normal), while 1st to 15th is 14 days
        ' (longer). The default range of 14 days ago to yesterday is 13 days, so it uses the
        ' normal query.
        If DateDiff(DateInterval.Day, CDate(txtResArrival1.Text), CDate(txtResArrival2.Text)) > 13 Then
            bMore = True
        End If
        ' A reversed range gives a negative DateDiff, so bMore is still False when this check
        ' rejects it.
        If CDate(txtResArrival1.Text) > CDate(txtResArrival2.Text) Then
            MsgBox(m_sMsg_Invalid_Date_Range)
            Exit Sub
        End If
        If m_CrystalViewer.ReportSource Is Nothing Then
            m_CrystalViewer.Visible = False
            Cursor.Current = Cursors.WaitCursor

            If m_dtStats.Rows.Count > 0 Then
                m_dtStats.Clear()
                m_rpt.Close()
            End If

            If sGroID.Length > 0 Then

                If bMore Then
                    ' Str() puts a leading space before positive numbers, e.g. Str(12) = " 12",
                    ' hence the Trim before building " GroupID=12". The tax flag is passed as 1 or
                    ' 0 from the checkbox.
                    m_dtStats = Business.Reports.GetGroupForeCastMoreThan2Wk(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), " GroupID=" & sGroID.Trim, IIf(ChkIncludeTax.Checked, 1, 0))
                Else
                    m_dtStats = Business.Reports.GetGroupForeCast(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), " GroupID=" & sGroID.Trim, IIf(ChkIncludeTax.Checked, 1, 0))
                End If

            Else

                If bMore Then
                    m_dtStats = Business.Reports.GetGroupForeCastMoreThan2Wk(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), sWhReservation, IIf(ChkIncludeTax.Checked, 1, 0))
                Else
                    m_dtStats = Business.Reports.GetGroupForeCast(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), sWhReservation, IIf(ChkIncludeTax.Checked, 1, 0))
                End If

            End If

            ' When nothing is found, the warning label is shown and the sub returns before the
            ' final lines, so the viewer stays hidden and disabled.
            If m_dtStats.Rows.Count <= 0 Then
                lblWarning.BringToFront()
                lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
                Exit Sub

            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()
                m_rpt = Nothing
                m_CrystalViewer.ReportSource = Nothing
                m_rpt = Business.ReportFactory.Get("SAMRepGrpForecast", False, False)
                Dim paramFields As New CrystalDecisions.Shared.ParameterFields()
                ' With "As New" in a multi-variable Dim, each variable gets its own new instance,
                ' so these eleven fields and values are distinct objects.
                Dim paramField, paramField2, paramField3, paramField4, paramField5, paramField6, paramField7, paramField8, paramField9, paramField10, paramField11 As New CrystalDecisions.Shared.ParameterField()
                Dim paramDiscreteValue, paramDiscreteValue2, paramDiscreteValue3, paramDiscreteValue4, paramDiscreteValue5, paramDiscreteValue6, paramDiscreteValue7, paramDiscreteValue8, paramDiscreteValue9, paramDiscreteValue10, paramDiscreteValue11 As New CrystalDecisions.Shared.ParameterDiscreteValue()

                ' These names are matched against the parameters defined in the loaded report, so
                ' they must match its parameter names exactly.
                paramField.ParameterFieldName = "HotelName"
                paramField2.ParameterFieldName = "StartDate"
                paramField3.ParameterFieldName = "EndDate"
                paramField4.ParameterFieldName = "Clerk"
                paramField5.ParameterFieldName = "ReportLocation"
                paramField6.ParameterFieldName = "Title"
                paramField7.ParameterFieldName = "DayOfWeek"
                paramField8.ParameterFieldName = "DateFormat"
                paramField9.ParameterFieldName = "CurrSymb"
                paramField10.ParameterFieldName = "AuditDate"
                paramField11.ParameterFieldName = "MoreThan2Wk"

                ' The hotel name and the value of VM_Date._Now are joined with no separator into
                ' one parameter.
                paramDiscreteValue.Value = Business.Utility.GetHotelName & Business.Globals.VM_Date._Now
                paramDiscreteValue2.Value = CDate(txtResArrival1.Text)
                paramDiscreteValue3.Value = CDate(txtResArrival2.Text)
                paramDiscreteValue4.Value = Business.Globals.VM_EmpLogIn.EmpLogIn
                ' Falls back to the English heading when the translation lookup returns an empty
                ' string.
                Dim SamTitle As String = Business.Globals.Translate.TranslatePhrase(Nothing, "sRep_SALES_AND_MARKETING")
                If Len(SamTitle) > 0 Then
                    paramDiscreteValue5.Value = SamTitle
                Else
                    paramDiscreteValue5.Value = "SALES AND MARKETING"
                End If
                paramDiscreteValue6.Value = m_sMsg_Group_History

                ' DayOfWeek is passed as an integer, where Sunday is 0 and Saturday is 6. For
                ' example, a range starting on a Wednesday passes 3.
                paramDiscreteValue7.Value = CInt(CDate(txtResArrival1.Text).DayOfWeek)
                paramDiscreteValue8.Value = Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
                paramDiscreteValue9.Value = Business.Globals.VM_Format.CurrSymb(True)
                paramDiscreteValue10.Value = Business.Utility.AccountingTimeStamp.Date

                If bMore Then
                    ' Passed as the text "1" or "0", not as a Boolean.
                    paramDiscreteValue11.Value = "1"
                Else
                    paramDiscreteValue11.Value = "0"
                End If


                paramField.CurrentValues.Add(paramDiscreteValue)
                paramField2.CurrentValues.Add(paramDiscreteValue2)
                paramField3.CurrentValues.Add(paramDiscreteValue3)
                paramField4.CurrentValues.Add(paramDiscreteValue4)
                paramField5.CurrentValues.Add(paramDiscreteValue5)
                paramField6.CurrentValues.Add(paramDiscreteValue6)
                paramField7.CurrentValues.Add(paramDiscreteValue7)
                paramField8.CurrentValues.Add(paramDiscreteValue8)
                paramField9.CurrentValues.Add(paramDiscreteValue9)
                paramField10.CurrentValues.Add(paramDiscreteValue10)
                paramField11.CurrentValues.Add(paramDiscreteValue11)

                paramFields.Add(paramField)
                paramFields.Add(paramField2)
                paramFields.Add(paramField3)
                paramFields.Add(paramField4)
                paramFields.Add(paramField5)
                paramFields.Add(paramField6)
                paramFields.Add(paramField7)
                paramFields.Add(paramField8)
                paramFields.Add(paramField9)
                paramFields.Add(paramField10)
                paramFields.Add(paramField11)

                ' The data comes from the document's data source, but the parameters are handed to
                ' the viewer rather than set on the document.
                m_rpt.SetDataSource(m_dtStats)
                m_CrystalViewer.ParameterFieldInfo = paramFields
                m_CrystalViewer.ReportSource = m_rpt
                m_CrystalViewer.Zoom(1)
                m_CrystalViewer.Visible = True
                m_CrystalViewer.Enabled = True

            End If

            m_CrystalViewer.ShowFirstPage()
            Dim i, j As Integer

            ' Each viewer child placed before the PageView is hidden. The loop stops at the first
            ' PageView, so children after it are left untouched.
            For i = 0 To m_CrystalViewer.Controls.Count - 1
                If TypeOf m_CrystalViewer.Controls(i) Is CrystalDecisions.Windows.Forms.PageView Then

                    ' Renames the first non-empty tab page found among the PageView's children to
                    ' the group history text.
                    For j = 0 To m_CrystalViewer.Controls(i).Controls.Count - 1
                        Dim rep As TabControl
                        rep = m_CrystalViewer.Controls(i).Controls(j)
                        If rep.TabPages.Count > 0 Then
                            rep.TabPages(0).Text = m_sMsg_Group_History
                            Exit For
                        End If
                    Next
                    Exit For
                Else
                    m_CrystalViewer.Controls(i).Visible = False
                End If
            Next
        End If

        ' Also reached when the viewer already had a report source, in which case no fetch
        ' happened and the existing report is simply shown.
        m_CrystalViewer.Visible = True
        Cursor.Current = System.Windows.Forms.Cursors.Arrow
    End Sub


    Private Sub frmSAMRepHist_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Business.Globals.Translate.TranslateForm(Me)

        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        ' The tax checkbox appears, pre-checked, only when the TaxInclusive system parameter is
        ' true. Otherwise it is hidden and the fetches receive its unchanged state.
        If CBool(Business.Management.GetSystemParam.Tables(0).Rows(0).Item("TaxInclusive")) Then
            ChkIncludeTax.Visible = True
            ChkIncludeTax.Checked = True
        Else
            ChkIncludeTax.Visible = False
        End If

        ' This reads MdiParent.Name, so the form must be opened as an MDI child. Option Compare
        ' Text makes the name comparison case-insensitive.
        If Me.MdiParent.Name <> "frmFrontOffice" Then

            ' Outside the front office, the range defaults to 14 days before the accounting date
            ' up to the day before it. No report runs until refresh, and the group selector is
            ' hidden.
            txtResArrival1.Text = Business.Utility.AccountingTimeStamp.Date.AddDays(-14).ToShortDateString
            txtResArrival2.Text = Business.Utility.AccountingTimeStamp.Date.AddDays(-1).ToShortDateString

            pbArrivalStart.Refresh()
            pbArrivalEnd.Refresh()
            cboGroups.Visible = False
            lblGroups.Visible = False
        Else
            ' Inside the front office, the group list is built from whatever the date boxes hold,
            ' and the report runs at once, filtered when a group id was preset.
            LoadGroupcombo()
            m_CrystalViewer.ReportSource = Nothing
            If iGroId > 0 Then
                RefreshReports(0, Str(iGroId))
            Else
                RefreshReports(0)
            End If
        End If

        txtResArrival1.ForeColor = Color.Black
        txtResArrival1.BackColor = Color.White
        txtResArrival2.ForeColor = Color.Black
        txtResArrival2.BackColor = Color.White
        pbArrivalStart.Size = New Size(25, 22)
        pbArrivalEnd.Size = New Size(25, 22)
        GroupBox1.Text = m_sMsg_Group_History

    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.Close()

    End Sub
#End Region

    Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            ' The calendar's Top position (39 here, 69 for the end date) is what Cal1_DateChanged
            ' uses to tell which box the picked date belongs to.
            Cal1.Top = 39
            Cal1.Left = 64
            ' Each click toggles the calendar, so a second click hides it. Any exception, for
            ' example from CDate on unparsable text, is ignored.
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            If Cal1.Visible Then
                If txtResArrival1.Text <> "" Then
                    Cal1.SetDate(CDate(txtResArrival1.Text))
                Else
                    ' An empty box seeds the calendar with the same default start date the Load
                    ' handler uses.
                    Cal1.SetDate(Business.Utility.AccountingTimeStamp.AddDays(-14).Date)
                End If
                Cal1.BringToFront()

            End If
        Catch ex As Exception

        End Try

    End Sub


    Private Sub pbArrivalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try
            Cal1.Top = 69
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            If Cal1.Visible Then
                If txtResArrival2.Text <> "" Then
                    Cal1.SetDate(CDate(txtResArrival2.Text))
                Else
                    Cal1.SetDate(Business.Utility.AccountingTimeStamp.AddDays(-1).Date)
                End If
                Cal1.BringToFront()

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            ' This branches on the calendar's position, so changing the Top values in the click
            ' handlers would break the mapping to the date boxes.
            Select Case Cal1.Top
                Case 39
                    ' Dates are compared with the accounting date, not the clock. The start date
                    ' is not checked against the end date here; RefreshReports rejects a reversed
                    ' range later.
                    If e.Start >= Business.Utility.AccountingTimeStamp.Date Then
                        MsgBox(m_sMsg_Please_select_date_prior_to_today)
                    Else
                        txtResArrival1.Text = e.Start.ToShortDateString
                        LoadGroupcombo() 'Refresh once prior dates have been adjusted
                    End If
                Case 69
                    If (e.Start >= Business.Utility.AccountingTimeStamp.Date) Then
                        MsgBox(m_sMsg_Please_select_date_prior_to_today)
                    ElseIf Not IsDate(txtResArrival1.Text) OrElse (e.Start >= CDate(txtResArrival1.Text)) Then
                        txtResArrival2.Text = e.Start.ToShortDateString
                    End If
                    LoadGroupcombo() 'Refresh once prior dates have been adjusted
            End Select
        Catch ex As Exception

        Finally
            ' The calendar is hidden whether or not the date was accepted or an error occurred.
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        m_CrystalViewer.ReportSource = Nothing
        ' The "ALL" entry has value 0, so choosing it, or the selector being hidden, runs the
        ' unfiltered report.
        If cboGroups.Visible AndAlso cboGroups.SelectedValue > 0 Then
            RefreshReports(0, Str(cboGroups.SelectedValue))
        Else
            RefreshReports(0)
        End If
    End Sub

    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        ' Resets the cursor each time the form is activated.
        Cursor.Current = System.Windows.Forms.Cursors.Arrow
    End Sub

    Private Sub frmSAMRepHist_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        ' Detaches the report from the viewer as the form closes.
        m_CrystalViewer.ReportSource = Nothing
    End Sub

    Private Sub LoadGroupcombo()
        ' Invalid dates leave the existing group list unchanged.
        If Not IsDate(txtResArrival1.Text) OrElse Not IsDate(txtResArrival2.Text) Then
            Exit Sub
        End If
        ' Group names and ids come from the GroupForecast database function for the current range,
        ' with the dates formatted by VM_Date.ToSql.
        marrGroups = Business.Utility.BuildComboArray("dbo.udf_VM_GroupForecast('" & Business.Globals.VM_Date.ToSql(CDate(txtResArrival1.Text)) & "', '" & Business.Globals.VM_Date.ToSql(CDate(txtResArrival2.Text)) _
            & "')", "GroupName", "GroupID", "", "", "", "GroupID", True)
        With cboGroups
            ' An "ALL" entry with id 0 is put first. This is the value pbRefresh_Click treats as
            ' no filter.
            marrGroups.Insert(0, New Business.ComboArray(" - " + m_sMsg_ALL + " - ", 0))
            .DataSource = marrGroups
            .ValueMember = "ID"
            .DisplayMember = "Description"
            If iGroId > 0 Then
                .SelectedValue = iGroId
            Else
                ' With no preset group nothing is selected, which also runs the report unfiltered.
                .SelectedIndex = -1

            End If
            ' Removing before adding keeps exactly one KeyDown handler attached, however many
            ' times the list is reloaded.
            RemoveHandler cboGroups.KeyDown, AddressOf Business.Utility.ComboKeyDown
            AddHandler cboGroups.KeyDown, AddressOf Business.Utility.ComboKeyDown
        End With
    End Sub

    ''' <summary>
    ''' Raised when focus leaves the box after validation, or by Me.Validate in RefreshReports.
    ''' </summary>
    Private Sub txtResArrival1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResArrival1.Validated
        LoadGroupcombo()
    End Sub

    Private Sub txtResArrival2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResArrival2.Validated
        LoadGroupcombo()
    End Sub
End Class
