' Builds and shows a supervisor report of reservations by operator in an embedded Crystal Reports
' viewer, filtered by operator, reservation type, a package-only flag, an arrival date range and a
' date-made range. The load handler fills the operator combo and the default date ranges. Four
' picture buttons share one calendar control: its Tag records which button opened it, and the
' date-selected handler writes the date back to the matching text box and keeps each range
' ordered. RefreshReports reads the filters, fetches a DataTable, binds it to a report with its
' parameters and adjusts the viewer's child controls. The viewer's ReportSource acts as a cache
' flag, so a rebuild happens only after it is cleared. Option Compare Text makes every = and <>
' string comparison here case-insensitive.
Option Compare Text

Imports BelroVan.Business.Globals

Public Class frmSupRepResOper

#Region "Declarations"
    ''' <summary>
    ''' Filter sentinel that marks "no filter" in both combos, and also the display text of the
    ''' first operator entry added in the load handler.
    ''' </summary>
    Public m_sMsg_3_UC_ALL As String = "ALL"
    Public m_sMsg_10_UC_SUPERVISOR As String = "SUPERVISOR"
    Public m_sMsg_24_Reservations_by_Operator As String = "Reservations by Operator"
    Public m_sMsg_7_UC_WALKIN As String = "WALK-IN"

    ''' <summary>
    ''' Result of the latest fetch; RefreshReports replaces it with each call and binds it as the
    ''' report's data source.
    ''' </summary>
    Private m_dtArrivals As DataTable = New DataTable("Reservations")
    Private m_dtSummary As DataTable = New DataTable("Summary")
    ''' <summary>
    ''' Operator list bound to cboOper, with the ALL entry at index 0.
    ''' </summary>
    Private arrOper As System.Collections.ArrayList
    ''' <summary>
    ''' Report currently shown in the viewer; it is built only after a fetch returns rows and is
    ''' closed before the next build or when the form closes.
    ''' </summary>
    Private m_rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
#End Region

#Region "Refresh Reports"
    ''' <summary>
    ''' Rebuilds the report only when the viewer has no ReportSource; passing any non-zero
    ''' iNewSource clears it first to force a rebuild. Otherwise the call leaves the current report
    ''' untouched.
    ''' </summary>
    Public Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)
        Dim iOperatorID As Integer
        Dim sOperName As String
        Dim sType As String
        If iNewSource <> 0 Then
            Me.m_CrystalViewer.ReportSource = Nothing
        End If

        If Me.m_CrystalViewer.ReportSource Is Nothing Then
            ' All four date boxes must parse as dates, because each one is later converted with
            ' CType. If any fails, the method returns before the viewer is hidden or any data is
            ' fetched.
            If Not (IsDate(Me.txtResArrival1.Text) AndAlso IsDate(Me.txtResArrival2.Text) AndAlso _
                    IsDate(Me.txtDateMade1.Text) AndAlso IsDate(Me.txtDateMade2.Text)) Then
                Return
            End If
            Me.m_CrystalViewer.Visible = False
            ' With Option Compare Text, " all " also counts as ALL here once it is trimmed.
            ' iOperatorID stays 0 unless a specific operator is chosen.
            If Trim(Me.cboOper.Text) <> m_sMsg_3_UC_ALL Then
                sOperName = Me.cboOper.Text
                iOperatorID = CType(Me.cboOper.SelectedValue, Integer)
            End If
            If Trim(Me.cboResType.Text) <> m_sMsg_3_UC_ALL Then
                sType = Me.cboResType.Text
            End If

            Dim SQLSource As String = String.Empty

            Me.Validate()

            Cursor.Current = Cursors.WaitCursor

            'Building source SQL statement
            Dim strAnd As String = ""

            If cboOper.Text.ToUpper <> m_sMsg_3_UC_ALL Then
                SQLSource = " ( EmployeeID = '" & iOperatorID & "' ) "
                strAnd = " AND "
            End If
            If cboResType.Text.ToUpper <> m_sMsg_3_UC_ALL Then
                If cboResType.Text = m_sMsg_7_UC_WALKIN Then 'Matching the SQL code for updating the statuses
                    SQLSource = SQLSource & strAnd & " ( ConPrefID = 4 ) " 'Walk-in
                    strAnd = " AND "
                Else
                    SQLSource = SQLSource & strAnd & "( Status = '" & cboResType.Text & "') "
                    strAnd = " AND "
                End If
            End If
            ' A non-empty table means the previous run reached the report build, so m_rpt holds an
            ' open report that must be closed before the data is cleared and replaced.
            If m_dtArrivals.Rows.Count > 0 Then
                m_dtArrivals.Clear()
                m_rpt.Close()
            End If
            m_rpt = Nothing
            Me.m_CrystalViewer.ReportSource = Nothing

            SQLSource = SQLSource & strAnd & " (DateMade BETWEEN '" & VM_Date.ToSql(CType(Me.txtDateMade1.Text, Date)) & _
                "' AND '" & VM_Date.ToSql(CType(Me.txtDateMade2.Text, Date)) & " 23:59:59') "
            strAnd = " AND "

            SQLSource = " WHERE " & SQLSource

            Dim iPackageOnly As Integer
            If chkPakage.Checked Then
                iPackageOnly = 1
            Else
                iPackageOnly = 0
            End If

            ' For ALL the operator argument is 0 rather than the -1 stored on the combo entry. The
            ' date-made end gets " 23:59:59" appended so reservations made at any time on the last
            ' day are included. The type filter is passed as the combo's index, not its text.
            If UCase(Trim(Me.cboOper.Text)) = m_sMsg_3_UC_ALL Then
                m_dtArrivals = BelroVan.Business.Reports.GetResByOperator(0, CType(Me.txtResArrival1.Text, Date), CType(Me.txtResArrival2.Text, Date), _
                                                                            CType(Me.txtDateMade1.Text, Date), CType(Me.txtDateMade2.Text & " 23:59:59", Date), cboResType.SelectedIndex, iPackageOnly)
            Else
                m_dtArrivals = BelroVan.Business.Reports.GetResByOperator(iOperatorID, CType(Me.txtResArrival1.Text, Date), CType(Me.txtResArrival2.Text, Date), _
                                                                            CType(Me.txtDateMade1.Text, Date), CType(Me.txtDateMade2.Text & " 23:59:59", Date), cboResType.SelectedIndex, iPackageOnly)
            End If

            ' An empty result shows the warning label over the viewer and leaves the viewer hidden
            ' and disabled, with m_rpt still Nothing.
            If m_dtArrivals.Rows.Count <= 0 Then
                lblWarning.BringToFront()
                lblWarning.Visible = True
                Me.m_CrystalViewer.Visible = False
                Me.m_CrystalViewer.Enabled = False
                Return
            End If
            lblWarning.Visible = False
            lblWarning.SendToBack()
            ' Past this point the table has at least one row, so creating the report here keeps
            ' the invariant relied on above.
            Me.m_rpt = BelroVan.Business.ReportFactory.Get("SupResByOperator", False, False)
            Dim allParams As New CrystalDecisions.Shared.ParameterFields
            Dim paramHotelName As New CrystalDecisions.Shared.ParameterField
            Dim paramStartDate As New CrystalDecisions.Shared.ParameterField
            Dim paramEndDate As New CrystalDecisions.Shared.ParameterField
            Dim paramClerk As New CrystalDecisions.Shared.ParameterField
            Dim paramLocation As New CrystalDecisions.Shared.ParameterField
            Dim paramDateFormat As New CrystalDecisions.Shared.ParameterField
            Dim paramTitle As New CrystalDecisions.Shared.ParameterField
            Dim paramCurrSymb As New CrystalDecisions.Shared.ParameterField
            Dim discreteHotelName As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim discreteStartDate As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim discreteEndDate As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim discreteClerk As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim discreteLocation As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim discreteDateFormat As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim discreteTitle As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim discreteCurrSymb As New CrystalDecisions.Shared.ParameterDiscreteValue

            paramHotelName.ParameterFieldName = "HotelName"
            paramStartDate.ParameterFieldName = "StartDate"
            paramEndDate.ParameterFieldName = "EndDate"
            paramClerk.ParameterFieldName = "Clerk"
            paramLocation.ParameterFieldName = "ReportLocation"
            paramDateFormat.ParameterFieldName = "DateFormat"
            paramTitle.ParameterFieldName = "Title"
            paramCurrSymb.ParameterFieldName = "CurrSymb"
            ' The hotel name is concatenated with the current time from VM_Date._Now into one
            ' header value. StartDate and EndDate carry the arrival range text, not the date-made
            ' range.
            discreteHotelName.Value = BelroVan.Business.Utility.GetHotelName() & VM_Date._Now()
            discreteStartDate.Value = Me.txtResArrival1.Text
            discreteEndDate.Value = Me.txtResArrival2.Text
            discreteClerk.Value = VM_EmpLogIn.EmpLogIn
            discreteLocation.Value = m_sMsg_10_UC_SUPERVISOR
            discreteDateFormat.Value = VM_Date.VM_DateInfo.dtShortFormat
            discreteTitle.Value = m_sMsg_24_Reservations_by_Operator
            discreteCurrSymb.Value = VM_Format.CurrSymb(True)

            paramHotelName.CurrentValues.Add(discreteHotelName)
            paramStartDate.CurrentValues.Add(discreteStartDate)
            paramEndDate.CurrentValues.Add(discreteEndDate)
            paramClerk.CurrentValues.Add(discreteClerk)
            paramLocation.CurrentValues.Add(discreteLocation)
            paramDateFormat.CurrentValues.Add(discreteDateFormat)
            paramTitle.CurrentValues.Add(discreteTitle)
            paramCurrSymb.CurrentValues.Add(discreteCurrSymb)

            allParams.Add(paramHotelName)
            allParams.Add(paramStartDate)
            allParams.Add(paramEndDate)
            allParams.Add(paramClerk)
            allParams.Add(paramLocation)
            allParams.Add(paramDateFormat)
            allParams.Add(paramTitle)
            allParams.Add(paramCurrSymb)

            ' The data source and ParameterFieldInfo are set before ReportSource, so the viewer
            ' has the data and parameter values when the report is attached.
            m_rpt.SetDataSource(m_dtArrivals)
            Me.m_CrystalViewer.ParameterFieldInfo = allParams
            Me.m_CrystalViewer.ReportSource = m_rpt
            m_rpt.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True))
            ' The same currency symbol is also pushed into the subreport named
            ' FroRepResOperSum.rpt, because the main-report call does not reach the subreport's
            ' own parameter.
            m_rpt.SetParameterValue("CurrSymb", VM_Format.CurrSymb(True), "FroRepResOperSum.rpt")
            Me.m_CrystalViewer.Zoom(1)
            Me.m_CrystalViewer.Visible = True
            Me.m_CrystalViewer.Enabled = True
            Me.m_CrystalViewer.ShowFirstPage()
            Dim i As Integer
            Dim k As Integer
            ' Walks the viewer's child controls in order and hides each one that comes before the
            ' PageView. Inside the PageView, the first child TabControl that has any tab gets the
            ' report title as its first tab's caption. Both loops then stop, so controls after the
            ' PageView keep their visibility.
            For i = 0 To Me.m_CrystalViewer.Controls.Count - 1
                If TypeOf Me.m_CrystalViewer.Controls(i) Is CrystalDecisions.Windows.Forms.PageView Then
                    Dim pgTmp As System.Windows.Forms.TabControl

                    For k = 0 To Me.m_CrystalViewer.Controls(i).Controls.Count - 1
                        pgTmp = Me.m_CrystalViewer.Controls(i).Controls(k)

                        If pgTmp.TabPages.Count > 0 Then
                            pgTmp.TabPages(0).Text = m_sMsg_24_Reservations_by_Operator
                            Exit For
                        End If
                    Next
                    Exit For
                Else
                    Me.m_CrystalViewer.Controls(i).Visible = False
                End If
            Next
        End If
        ' Also reached when the report was already cached. The early returns above skip this
        ' reset.
        Cursor.Current = Cursors.Arrow
    End Sub
#End Region
    ''' <summary>
    ''' Sets the operator list with ALL first (ID -1). The arrival range runs from the accounting
    ''' date to one year later, and both date-made boxes start at the accounting date. Selecting
    ''' index 0 in both combos means a first refresh applies no operator or type filter.
    ''' </summary>
    Private Sub frmSupRepResOper_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Translate.TranslateForm(Me)
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
        arrOper = BelroVan.Business.Utility.BuildComboArray("vw_VM_NA_Operators", "ComboDescription", "EmployeeID", "", "", "", "", True)
        arrOper.Insert(0, New Business.ComboArray(m_sMsg_3_UC_ALL, -1))
        txtResArrival1.Text = Business.Utility.AccountingTimeStamp.ToShortDateString
        txtResArrival2.Text = Business.Utility.AccountingTimeStamp.AddYears(1).ToShortDateString
        txtDateMade1.Text = Business.Utility.AccountingTimeStamp.ToShortDateString
        txtDateMade2.Text = Business.Utility.AccountingTimeStamp.ToShortDateString
        cboOper.DataSource = arrOper
        cboOper.DisplayMember = "Description"
        cboOper.ValueMember = "ID"
        AddHandler cboResType.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
        AddHandler cboOper.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown

        cboResType.SelectedIndex = 0
        cboOper.SelectedIndex = 0
        pbArrivalStart.Size = New Size(25, 22)
        pbArrivalEnd.Size = New Size(25, 22)
        pbMadeStart.Size = New Size(25, 22)
        pbMadeEnd.Size = New Size(25, 22)
        pbArrivalStart.Refresh()
        pbArrivalEnd.Refresh()
        pbMadeStart.Refresh()
        pbMadeEnd.Refresh()

    End Sub

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each click toggles the shared calendar. Clicking a second date button while the calendar is
    ''' open therefore closes it instead of moving it. When it opens, the sender's name goes into
    ''' Tag so Cal1_DateChanged knows which box to fill. The calendar starts on that box's date if
    ''' it parses, otherwise on the accounting date. Exceptions are swallowed.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.Tag = CType(sender, System.Windows.Forms.Control).Name

                Using LCPosCalc As New Business.CalendarPositionCalculator(sender, Cal1)
                    Cal1.Left = LCPosCalc.GetLeft
                    Cal1.Top = LCPosCalc.GetTop
                End Using

                If txtResArrival1.Text <> "" AndAlso IsDate(txtResArrival1.Text) Then
                    Cal1.SetDate(VM_Date.ParseVM(txtResArrival1.Text))
                Else
                    Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp)
                End If
                Cal1.BringToFront()
            Else
                Cal1.Tag = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same toggle-and-tag pattern as pbArrivalStart_Click, seeded from the arrival end box.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.Tag = CType(sender, System.Windows.Forms.Control).Name

                Using LCPosCalc As New Business.CalendarPositionCalculator(sender, Cal1)
                    Cal1.Left = LCPosCalc.GetLeft
                    Cal1.Top = LCPosCalc.GetTop
                End Using

                If txtResArrival2.Text <> "" AndAlso IsDate(txtResArrival2.Text) Then
                    Cal1.SetDate(VM_Date.ParseVM(txtResArrival2.Text))
                Else
                    Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp)
                End If
                Cal1.BringToFront()
            Else
                Cal1.Tag = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same toggle-and-tag pattern, seeded from the date-made start box.
    ''' </summary>
    Private Sub pbMadeStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMadeStart.Click
        Try
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.Tag = CType(sender, System.Windows.Forms.Control).Name

                Using LCPosCalc As New Business.CalendarPositionCalculator(sender, Cal1)
                    Cal1.Left = LCPosCalc.GetLeft
                    Cal1.Top = LCPosCalc.GetTop
                End Using

                If txtDateMade1.Text <> "" AndAlso IsDate(txtDateMade1.Text) Then
                    Cal1.SetDate(VM_Date.ParseVM(txtDateMade1.Text))
                Else
                    Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp)
                End If
                Cal1.BringToFront()
            Else
                Cal1.Tag = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same toggle-and-tag pattern, seeded from the date-made end box.
    ''' </summary>
    Private Sub pbMadeEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMadeEnd.Click
        Try
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.Tag = CType(sender, System.Windows.Forms.Control).Name

                Using LCPosCalc As New Business.CalendarPositionCalculator(sender, Cal1)
                    Cal1.Left = LCPosCalc.GetLeft
                    Cal1.Top = LCPosCalc.GetTop
                End Using

                If txtDateMade2.Text <> "" AndAlso IsDate(txtDateMade2.Text) Then
                    Cal1.SetDate(VM_Date.ParseVM(txtDateMade2.Text))
                Else
                    Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp)
                End If
                Cal1.BringToFront()
            Else
                Cal1.Tag = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles DateSelected, not DateChanged. Dispatch depends on Tag matching the exact button
    ''' names set by the click handlers. Choosing a start date also enables the matching end
    ''' controls. The Finally block hides and disables the calendar even when writing the date
    ''' fails.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case Cal1.Tag
                Case "pbArrivalStart"
                    Me.txtResArrival1.Text = e.Start
                    Me.txtResArrival2.Enabled = True
                    Me.pbArrivalEnd.Enabled = True
                    SetFromToDate(e.Start, True)
                Case "pbMadeStart"
                    Me.txtDateMade1.Text = e.Start
                    Me.txtDateMade2.Enabled = True
                    Me.pbMadeEnd.Enabled = True
                    SetFromToDate2(e.Start, True)
                Case "pbArrivalEnd"
                    Me.txtResArrival2.Text = e.Start
                    SetFromToDate(e.Start, False)
                Case "pbMadeEnd"
                    Me.txtDateMade2.Text = e.Start
                    SetFromToDate2(e.Start, False)
            End Select
        Catch ex As Exception
        Finally
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub

#Region "SetFromOrToDate"
    '*******************************************************************************
    'SetFromToDAte:
    '*******************************************************************************
    Private Sub SetFromToDate(ByVal sDateSelected As String, ByVal bFrom As Boolean)
        ' Keeps the arrival range ordered by collapsing it to the chosen day. For example, if the
        ' range ends on day 10 and the user picks day 15 as the start, the end also becomes day
        ' 15. If the user picks day 3 as the end while the start is day 5, the start becomes day
        ' 3. If either box does not parse, CDate throws, the exception is swallowed, and the boxes
        ' are left as they are.
        Const constFrom As Boolean = True
        Try
            Select Case bFrom
                Case constFrom
                    If CDate(Me.txtResArrival1.Text) > CDate(Me.txtResArrival2.Text) Then
                        Me.txtResArrival2.Text = sDateSelected
                    End If
                Case Else
                    If CDate(Me.txtResArrival2.Text) < CDate(Me.txtResArrival1.Text) Then
                        Me.txtResArrival1.Text = sDateSelected
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    '*******************************************************************************
    'SetFromToDAte2:
    '*******************************************************************************
    Private Sub SetFromToDate2(ByVal sDateSelected As String, ByVal bFrom As Boolean)
        ' Same ordering rule as SetFromToDate, applied to the date-made range.
        Const constFrom As Boolean = True
        Try
            Select Case bFrom
                Case constFrom
                    If CDate(Me.txtDateMade1.Text) > CDate(Me.txtDateMade2.Text) Then
                        Me.txtDateMade2.Text = sDateSelected
                    End If
                Case Else
                    If CDate(Me.txtDateMade2.Text) < CDate(Me.txtDateMade1.Text) Then
                        Me.txtDateMade1.Text = sDateSelected
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Hover swaps the translated refresh image to its _C variant, and MouseLeave restores the _G
    ''' variant set at load.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        ' Clearing ReportSource is what makes RefreshReports rebuild; it has the same effect as
        ' passing a non-zero iNewSource.
        Me.m_CrystalViewer.ReportSource = Nothing
        Call RefreshReports()
    End Sub

    ''' <summary>
    ''' Typing a start date re-enables the end box, matching what choosing a start date from the
    ''' calendar does.
    ''' </summary>
    Private Sub txtResArrival1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResArrival1.TextChanged
        If Me.txtResArrival2.Enabled = False Then
            Me.txtResArrival2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Only resets the cursor. Because MyBase.OnActivated is not called, handlers attached to the
    ''' Activated event are not raised.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        Cursor.Current = Cursors.Arrow
    End Sub

    Private Sub txtDateMade1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDateMade1.TextChanged
        If Me.txtDateMade2.Enabled = False Then
            Me.txtDateMade2.Enabled = True
        End If
    End Sub

    Private Sub frmSupRepResOper_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        Me.m_CrystalViewer.ReportSource = Nothing
        ' The report is detached from the viewer before it is closed and disposed, so the viewer
        ' no longer refers to it when it is released.
        If m_rpt IsNot Nothing Then m_rpt.Close() : m_rpt.Dispose()
    End Sub

End Class
