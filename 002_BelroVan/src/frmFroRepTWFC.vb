' Shows a two-week forecast Crystal report for the front desk, starting from a date the user types
' or picks from a pop-up calendar. RefreshReports reads that date, loads rows from the business
' layer's TwoWeekForecast query, binds them to a report from ReportFactory with six display
' parameters, and hands it to the viewer. The form keeps the current DataTable and ReportDocument
' in fields so a rebuild can close the previous report, and closing the form detaches and disposes
' it. Hover handlers swap button images through the translation service.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel
Imports BelroVan.Business

Public Class frmFroRepTWFC
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Rows of the most recent forecast query; they become the data source of m_rpt.
    ''' </summary>
    Private m_dtPrimary As New DataTable()
    ''' <summary>
    ''' Report currently bound to the viewer; it is closed before a rebuild replaces it.
    ''' </summary>
    Private m_rpt As ReportDocument

#Region "DataEntry"

    ''' <summary>
    ''' The report is rebuilt only when the viewer has no source, or when iNewSource is nonzero,
    ''' which clears the source first.
    ''' </summary>
    Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)
        ' The start date defaults to the start of the current system period and is replaced only
        ' by a valid date in the arrival box.
        Dim startDate As Date = Utility.PeriodStartDate(Utility.GetSysCurrentPeriod)
        Dim endDate As Date
        ' If the box does not hold a date, startDate stays at the period start and endDate keeps
        ' its default Date value.
        If IsDate(txtResArrival1.Text) Then
            If CDate(txtResArrival1.Text) <> startDate Then
                startDate = CDate(txtResArrival1.Text)
                ' A typed date differing from the period start gives a fixed 14-day window, e.g.
                ' 10 March gives an end date of 23 March.
                endDate = startDate.AddDays(13)
            Else
                ' When the typed date equals the period start, the end date is the accounting time
                ' stamp instead of startDate plus 13.
                endDate = Utility.AccountingTimeStamp
            End If
        End If

        ' Commits any pending edit in the focused control before the values are used.
        Me.Validate()

        If Not iNewSource = 0 Then
            m_CrystalViewer.ReportSource = Nothing
        End If

        If m_CrystalViewer.ReportSource Is Nothing Then
            Dim Id_Output As String = String.Empty

            m_CrystalViewer.Visible = False

            Cursor.Current = Cursors.WaitCursor
            ' The previous rows and report are released before the new query result replaces them.
            If m_dtPrimary.Rows.Count > 0 Then
                m_dtPrimary.Clear()
                If (Not m_rpt Is Nothing) Then
                    m_rpt.Close()
                End If
            End If
            m_rpt = Nothing
            ' Only the start date goes to the query; endDate is used only for the EndDate display
            ' parameter.
            m_dtPrimary = BelroVan.Business.Reports.TwoWeekForecast(startDate)

            ' An empty result leaves the viewer hidden, shows the warning label and returns
            ' without building a report.
            If m_dtPrimary.Rows.Count <= 0 Then
                lblWarning.BringToFront()
                lblWarning.Visible = True
                Exit Sub
            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()
                m_rpt = ReportFactory.Get("FroRepTwoWeekFC", False, False)

                m_CrystalViewer.ReportSource = Nothing

                Dim oParamFields As CrystalDecisions.Shared.ParameterFields = New CrystalDecisions.Shared.ParameterFields()
                Dim m_Param As CrystalDecisions.Shared.ParameterField = New CrystalDecisions.Shared.ParameterField()
                Dim m_Param1 As CrystalDecisions.Shared.ParameterField = New CrystalDecisions.Shared.ParameterField()
                Dim m_Param2 As CrystalDecisions.Shared.ParameterField = New CrystalDecisions.Shared.ParameterField()
                Dim m_Param3 As CrystalDecisions.Shared.ParameterField = New CrystalDecisions.Shared.ParameterField()
                Dim m_Param4 As CrystalDecisions.Shared.ParameterField = New CrystalDecisions.Shared.ParameterField()
                Dim m_Param5 As CrystalDecisions.Shared.ParameterField = New CrystalDecisions.Shared.ParameterField()
                Dim dvCurrentValue As CrystalDecisions.Shared.ParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim dvCurrentValue1 As CrystalDecisions.Shared.ParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim dvCurrentValue2 As CrystalDecisions.Shared.ParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim dvCurrentValue3 As CrystalDecisions.Shared.ParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim dvCurrentValue4 As CrystalDecisions.Shared.ParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()
                Dim dvCurrentValue5 As CrystalDecisions.Shared.ParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue()

                ' These names must match the parameter names defined in the report, or the values
                ' are not applied.
                m_Param.ParameterFieldName = "HotelName"
                m_Param1.ParameterFieldName = "StartDate"
                m_Param2.ParameterFieldName = "EndDate"
                m_Param3.ParameterFieldName = "Clerk"
                m_Param4.ParameterFieldName = "ReportLocation"
                m_Param5.ParameterFieldName = "DateFormat"

                ' The HotelName parameter carries the hotel name with the current date text
                ' appended.
                dvCurrentValue.Value = Utility.GetHotelName() + Globals.VM_Date._Now()
                dvCurrentValue1.Value = startDate.ToShortDateString()
                dvCurrentValue2.Value = endDate.ToShortDateString
                dvCurrentValue3.Value = Globals.VM_EmpLogIn.EmpLogIn
                dvCurrentValue4.Value = "FRONT DESK"
                dvCurrentValue5.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat

                ' Add the current value to the ParameterField object.
                m_Param.CurrentValues.Add(dvCurrentValue)
                m_Param1.CurrentValues.Add(dvCurrentValue1)
                m_Param2.CurrentValues.Add(dvCurrentValue2)
                m_Param3.CurrentValues.Add(dvCurrentValue3)
                m_Param4.CurrentValues.Add(dvCurrentValue4)
                m_Param5.CurrentValues.Add(dvCurrentValue5)

                ' Add the ParameterField object to the ParameterFields collection.   
                oParamFields.Add(m_Param)
                oParamFields.Add(m_Param1)
                oParamFields.Add(m_Param2)
                oParamFields.Add(m_Param3)
                oParamFields.Add(m_Param4)
                oParamFields.Add(m_Param5)

                m_rpt.SetDataSource(m_dtPrimary)
                ' Supplying the parameter values through ParameterFieldInfo before setting
                ' ReportSource gives the report its parameters when the viewer loads it.
                m_CrystalViewer.ParameterFieldInfo = oParamFields

                m_CrystalViewer.ReportSource = m_rpt
                m_CrystalViewer.Zoom(1)
                m_CrystalViewer.Visible = True
                m_CrystalViewer.ShowFirstPage()


                ' The viewer's child controls are walked in order: each one before the first
                ' PageView is hidden, and inside that PageView the first child with tab pages gets
                ' its first tab renamed.
                Dim i As Integer = 0 '0 = PageView
                Dim ii As Integer = 0 '0 = tabcontrol

                While i < m_CrystalViewer.Controls.Count
                    If TypeOf m_CrystalViewer.Controls.Item(i) Is CrystalDecisions.Windows.Forms.PageView Then
                        While ii < m_CrystalViewer.Controls.Item(i).Controls.Count
                            If CType(m_CrystalViewer.Controls.Item(i).Controls.Item(ii), System.Windows.Forms.TabControl).TabPages.Count > 0 Then
                                CType(m_CrystalViewer.Controls.Item(i).Controls.Item(ii), System.Windows.Forms.TabControl).TabPages.Item(0).Text = "Two Week Forecast"
                                Exit While
                            End If
                            ii += 1
                        End While
                        ' The outer loop stops at the first PageView, so controls after it are not
                        ' hidden.
                        Exit While
                    Else
                        m_CrystalViewer.Controls.Item(i).Visible = False
                    End If
                    i += 1
                End While
            End If
        End If
        Cursor.Current = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' The arrival box starts at today's accounting date, so the first refresh uses that date as
    ''' the start.
    ''' </summary>
    Private Sub frmFroRepTWFC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        txtResArrival1.Text = Utility.AccountingTimeStamp.ToShortDateString
        pbArrivalStart.Size = New System.Drawing.Size(25, 22)
        cbIncludeHLD.Checked = True
        pbArrivalStart.Refresh()
    End Sub

#End Region

#Region "Buttons"

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

#End Region

#Region "Calendar"

    ''' <summary>
    ''' Cal1 is shared by the date buttons; its Top position records which button opened it, and
    ''' each click toggles it open or shut.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            Cal1.Top = 39
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            ' On opening, the calendar is reset to the accounting date rather than to the text
            ' box's current value.
            If Cal1.Visible Then
                Cal1.SetDate(Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub pbArrivalEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Cal1.Top = 78
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.SetDate(Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            ' Only a calendar opened at Top 39 writes its selection into the arrival box; picking
            ' a date does not refresh the report.
            Select Case Cal1.Top
                Case 39 'Arrival Date
                    txtResArrival1.Text = e.Start.ToShortDateString
            End Select
        Catch ex As Exception
        Finally
            ' The calendar is hidden and disabled after every selection, even if writing the date
            ' failed.
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub

#End Region

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Clearing the source here means RefreshReports always rebuilds, although it is called with
    ''' the default iNewSource of 0.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        m_CrystalViewer.ReportSource = Nothing
        RefreshReports()
    End Sub

    ''' <summary>
    ''' Resets the cursor whenever the form is activated.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        Cursor.Current = Cursors.Arrow
        MyBase.OnActivated(e)
    End Sub

    Private Sub frmFroRepTWFC_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.FormClosing
        m_CrystalViewer.ReportSource = Nothing
        ' In this single-line If, both Close and Dispose run only when a report exists; the viewer
        ' is detached first so it no longer holds the report.
        If m_rpt IsNot Nothing Then m_rpt.Close() : m_rpt.Dispose()
    End Sub

End Class
