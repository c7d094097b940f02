' Builds and shows an operator deposit summary Crystal report for a date range that is typed into
' two text boxes or picked from one shared calendar. On load the range runs from the current
' system period's start date to the accounting timestamp. The refresh button clears the viewer's
' source so RefreshReports fetches rows, binds them to a report from ReportFactory with seven
' parameters, and retitles the viewer tab. The calendar's Top position is the only record of which
' box it is editing, so the two picture-box handlers and the DateSelected handler must agree on 39
' and 78. The report is closed before each rebuild and is closed and disposed when the form
' closes.
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class frmAdmRepOpe
    ''' <summary>
    ''' Rows of the last fetch; when it is non-empty, m_rpt was built from it in that run and is
    ''' still open.
    ''' </summary>
    Private m_dtRpt As New DataTable("Reservations")
    ''' <summary>
    ''' Report currently bound to the viewer; Nothing until a fetch first returns rows.
    ''' </summary>
    Private m_rpt As ReportDocument

    ''' <summary>
    ''' Rebuilds only when the viewer has no source, so either a nonzero iNewSource or a source
    ''' cleared beforehand forces a new fetch; otherwise only the cursor is reset.
    ''' </summary>
    Private Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)

        ' Commits pending edits of the focused control so the text boxes hold their final text
        ' before they are read.
        Me.Validate()
        If iNewSource <> 0 Then
            m_CrystalViewer.ReportSource = Nothing
        End If

        If m_CrystalViewer.ReportSource Is Nothing Then

            m_CrystalViewer.Visible = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            'load report data
            If (m_dtRpt.Rows.Count > 0) Then
                m_dtRpt.Clear()
                m_rpt.Close()
            End If

            ' Both text boxes must hold dates that CDate can convert in the current culture, or
            ' no report is built.
            If Not IsDate(txtResArrival1.Text) OrElse Not IsDate(txtResArrival2.Text) Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
                Exit Sub
            End If
            m_dtRpt = Reports.GetOperDepSum(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), 1)
            ' With no rows the warning label takes the viewer's place, and the viewer's source
            ' stays Nothing, so the next refresh fetches again.
            If (m_dtRpt.Rows.Count <= 0) Then
                lblWarning.BringToFront()
                lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
                Exit Sub
            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()
                m_rpt = Nothing
                m_CrystalViewer.ReportSource = Nothing

                m_rpt = ReportFactory.Get("ManRepRevOpeDeps", False, False)

                ' Each of the seven parameters is a ParameterField named as in the report
                ' definition, holding a single ParameterDiscreteValue as its current value.
                Dim m_ParameterFields As ParameterFields = New ParameterFields
                Dim m_paramHotelName As ParameterField = New ParameterField
                Dim m_paramStartDate As ParameterField = New ParameterField
                Dim m_paramEndDate As ParameterField = New ParameterField
                Dim m_paramClerk As ParameterField = New ParameterField
                Dim m_paramReportLocation As ParameterField = New ParameterField
                Dim m_paramDateFormat As ParameterField = New ParameterField
                Dim m_paramCurrSymb As ParameterField = New ParameterField

                Dim v_paramHotelName As ParameterDiscreteValue = New ParameterDiscreteValue
                Dim v_paramStartDate As ParameterDiscreteValue = New ParameterDiscreteValue
                Dim v_paramEndDate As ParameterDiscreteValue = New ParameterDiscreteValue
                Dim v_paramClerk As ParameterDiscreteValue = New ParameterDiscreteValue
                Dim v_paramReportLocation As ParameterDiscreteValue = New ParameterDiscreteValue
                Dim v_paramDateFormat As ParameterDiscreteValue = New ParameterDiscreteValue
                Dim v_paramCurrSymb As ParameterDiscreteValue = New ParameterDiscreteValue

                m_paramHotelName.ParameterFieldName = "HotelName"
                m_paramStartDate.ParameterFieldName = "StartDate"
                m_paramEndDate.ParameterFieldName = "EndDate"
                m_paramClerk.ParameterFieldName = "Clerk"
                m_paramReportLocation.ParameterFieldName = "ReportLocation"
                m_paramDateFormat.ParameterFieldName = "DateFormat"
                m_paramCurrSymb.ParameterFieldName = "CurrSymb"

                v_paramHotelName.Value = Utility.GetHotelName() + VM_Date._Now()
                ' The dates go to the report as the text in the boxes, not as Date values, so the
                ' report shows them exactly as typed.
                v_paramStartDate.Value = txtResArrival1.Text
                v_paramEndDate.Value = txtResArrival2.Text
                v_paramClerk.Value = VM_EmpLogIn.EmpLogIn

                Dim sObjectName As String = "MANAGEMENT"
                ' Looks up the translation keyed "sRep_" plus the name; the IIf keeps the
                ' translation when the name is non-empty and falls back to the raw name otherwise,
                ' and here the name is the constant "MANAGEMENT".
                Dim strToTranslate As String = Globals.Translate.TranslatePhrase(Nothing, "sRep_" & sObjectName)
                strToTranslate = CStr(IIf(sObjectName.Length > 0, strToTranslate, sObjectName))
                v_paramReportLocation.Value = strToTranslate
                v_paramDateFormat.Value = VM_Date.VM_DateInfo.dtShortFormat
                v_paramCurrSymb.Value = VM_Format.CurrSymb(True)

                m_paramHotelName.CurrentValues.Add(v_paramHotelName)
                m_paramStartDate.CurrentValues.Add(v_paramStartDate)
                m_paramEndDate.CurrentValues.Add(v_paramEndDate)
                m_paramClerk.CurrentValues.Add(v_paramClerk)
                m_paramReportLocation.CurrentValues.Add(v_paramReportLocation)
                m_paramDateFormat.CurrentValues.Add(v_paramDateFormat)
                m_paramCurrSymb.CurrentValues.Add(v_paramCurrSymb)

                m_ParameterFields.Add(m_paramHotelName)
                m_ParameterFields.Add(m_paramStartDate)
                m_ParameterFields.Add(m_paramEndDate)
                m_ParameterFields.Add(m_paramClerk)
                m_ParameterFields.Add(m_paramReportLocation)
                m_ParameterFields.Add(m_paramDateFormat)
                m_ParameterFields.Add(m_paramCurrSymb)

                ' Parameters go to the viewer rather than the report, and the source is set after
                ' them, before the first page is shown.
                m_rpt.SetDataSource(m_dtRpt)
                m_CrystalViewer.ParameterFieldInfo = m_ParameterFields
                m_CrystalViewer.ReportSource = m_rpt
                m_CrystalViewer.Zoom(1)
                m_CrystalViewer.Visible = True
                m_CrystalViewer.Enabled = True
                m_CrystalViewer.ShowFirstPage()

                ' i walks the viewer's children and j the children of the PageView; j is never
                ' reset, so only the first PageView found is scanned.
                Dim i As Integer = 0
                Dim j As Integer = 0

                ' Children that come before the first PageView are hidden; the loop exits at the
                ' PageView, so controls after it keep their visibility.
                While i < m_CrystalViewer.Controls.Count
                    If TypeOf m_CrystalViewer.Controls(i) Is CrystalDecisions.Windows.Forms.PageView Then
                        While j < m_CrystalViewer.Controls(i).Controls.Count
                            ' The first child with at least one tab page gets its first tab
                            ' retitled with the translated "Operator Deposit Summary" phrase,
                            ' using the same fallback as the report location.
                            If (CType(m_CrystalViewer.Controls(i).Controls(j), System.Windows.Forms.TabControl).TabPages.Count > 0) Then
                                sObjectName = "Operator Deposit Summary"
                                strToTranslate = Globals.Translate.TranslatePhrase(Nothing, "sRep_" & sObjectName)
                                strToTranslate = CStr(IIf(sObjectName.Length > 0, strToTranslate, sObjectName))
                                CType(m_CrystalViewer.Controls(i).Controls(j), System.Windows.Forms.TabControl).TabPages(0).Text = strToTranslate
                                Exit While
                            End If
                            j += 1
                        End While

                        Exit While
                    Else
                        m_CrystalViewer.Controls(i).Visible = False
                    End If
                    i += 1
                End While
            End If
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Translates the form's text and the idle refresh image, then fills both boxes in the current
    ''' culture's short date format.
    ''' </summary>
    Private Sub frmAdmRepOpe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iSysPeriod As Integer

        Globals.Translate.TranslateForm(Me)
        Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        'Set Date
        iSysPeriod = Utility.GetSysCurrentPeriod()
        Me.txtResArrival1.Text = Utility.PeriodStartDate(iSysPeriod).ToShortDateString
        Me.txtResArrival2.Text = Utility.AccountingTimeStamp().ToShortDateString

        Me.pbArrivalStart.Size = New System.Drawing.Size(25, 22)
        Me.pbArrivalEnd.Size = New System.Drawing.Size(25, 22)

        Me.pbArrivalStart.Refresh()
        Me.pbArrivalEnd.Refresh()

    End Sub

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggles the shared calendar at Top 39, the marker for the start date. Because visibility is
    ''' toggled rather than set, clicking here while it is open for the end date moves it and hides
    ''' it. It always opens on the accounting timestamp, not on the box's current value.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click

        Try
            Me.Cal1.Top = 39
            Me.Cal1.Left = 64
            Me.Cal1.Visible = Not Me.Cal1.Visible
            Me.Cal1.Enabled = Not Me.Cal1.Enabled
            If Me.Cal1.Visible Then
                Me.Cal1.SetDate(Utility.AccountingTimeStamp())
                Me.Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same toggle at Top 78, the marker for the end date.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click

        Try
            Me.Cal1.Top = 78
            Me.Cal1.Left = 64
            Me.Cal1.Visible = Not Me.Cal1.Visible
            Me.Cal1.Enabled = Not Me.Cal1.Enabled
            If Me.Cal1.Visible Then
                Me.Cal1.SetDate(Utility.AccountingTimeStamp())
                Me.Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Picks the target box from Cal1.Top; a choice that would put the start after the end, or the
    ''' end before the start, is ignored. For example, with the end box at 10/31, choosing 11/05 for
    ''' the start leaves the start box unchanged.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected

        Try

            Select Case CInt(Cal1.Top)
                Case 39
                    If e.Start <= CDate(Me.txtResArrival2.Text) Then
                        Me.txtResArrival1.Text = CStr(e.Start)
                    End If
                Case 78
                    If e.Start >= CDate(Me.txtResArrival1.Text) Then
                        Me.txtResArrival2.Text = CStr(e.Start)
                    End If
            End Select

        Catch ex As Exception
        Finally
            ' Errors such as box text that CDate cannot convert are swallowed, and the calendar is
            ' hidden and disabled whichever case ran.
            Me.Cal1.Visible = False
            Me.Cal1.Enabled = False
        End Try
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        ' Hover shows the _C image and leaving restores _G, the same image set at load.
        Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        ' Clearing the source first makes RefreshReports take its rebuild path even with the
        ' default argument 0.
        Me.m_CrystalViewer.ReportSource = Nothing
        Me.RefreshReports(0)
    End Sub

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        MyBase.OnActivated(e)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

    End Sub
    ''' <summary>
    ''' Detaches the report from the viewer before closing and disposing it, so the viewer no longer
    ''' refers to a disposed document.
    ''' </summary>
    Private Sub frmAdmRepOpe_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        m_CrystalViewer.ReportSource = Nothing
        If m_rpt IsNot Nothing Then
            m_rpt.Close()
            m_rpt.Dispose()
        End If
    End Sub

    Private Sub pbSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sf As New frmSetRevType()
        sf.ShowDialog()
    End Sub

End Class
